' Imports a CST XY Data table pasted on the clipboard as a new result node, and opens the
' time-signal math dialog for one or two selected signals. Both import handlers follow the same
' steps. The clipboard text is cut into lines and the header is checked. Then the first numeric
' row, the frequency scale and the curve label are found. Each data row's two value columns go to
' re_im_nach_Mag_dB_Phase_Complex, the results go to erzeuge_einen_Knoten_Ergebnis_dBuV, and the
' view is redrawn. They share the form's Linke_Maus_Taste_blockiert flag, set while importing, and
' the Label1_dBuV/ProgressBar1_dBuV pair used for status; the math handlers read the selection
' kept in Welche_dBuV_Zeitsignale_wurden_Selektiert or in node back colors, then show
' dbuV_Mathe_Zeitsignale_Form modally with one of its two panels visible.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form



#Region "  cst import dBuV"

    ''' <summary>
    ''' Differs from the dB handler below in only two points: it adds 120 to each stored level, and
    ''' it lets an X/Unit header line decide the frequency scale.
    ''' </summary>
    Private Sub CSTData_dBuV_FromClipboardToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles CSTData_dBuV_FromClipboardToolStripMenuItem.Click
        ' Set first and cleared on the early exits and at the end, so it stays set while the
        ' DoEvents calls below let other events run.
        Linke_Maus_Taste_blockiert = True

        'display progressbar and label
        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        Label1_dBuV.Text = "copy data from clipboard to tmp array, please wait...."
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = 1000
        ProgressBar1_dBuV.Value = 0

        'cu from clipboard, paste into temp array
        Me.Cursor = Cursors.WaitCursor
        ' Each clipboard line becomes one array element, and all later parsing indexes these
        ' elements directly, so element 0 must be the CST header line.
        Dim tmp_array_string() As String = Clipboard.GetText.Split(System.Environment.NewLine)
        Me.Cursor = Cursors.Default

        Label1_dBuV.Text = "copy data from clipboard to tmp array, end !!"
        ' Refresh paints the label now, because the handler keeps the UI thread busy; the 200 ms
        ' pause keeps each status text visible long enough to read.
        Label1_dBuV.Refresh()
        Threading.Thread.Sleep(200)

        'lese daten aus temp-array in treeview aus
        Label1_dBuV.Text = "read data from tmp array to treeview, start ...."
        Label1_dBuV.Refresh()


        Dim multiplikations_faktor As Double = 1000000
        Dim Trennzeichen As String() = {" ", vbTab}
        Dim X_wert() As String
        Dim connector_string As String = ""



        ' Needs at least 31 elements (UBound 30) and the header text in element 0; other clipboard
        ' text falls through to the final flag reset with no message, and the progress controls
        ' stay visible.
        If UBound(tmp_array_string) >= 30 Then  'sollte schon mehr als 30 zeilen haben
            If InStr(tmp_array_string(0), "CST XY Data") <> 0 Then   'sollte am anfang "CST XY Data heißen"

                'start hser data line suchen
                Dim start_Line As Integer = 0
                ' Looks through at most the first 51 lines for the first one with three numeric
                ' tokens, for example "0.15 1.2e-3 -4.0e-4" split on spaces and tabs; if nothing
                ' matches, start_Line stays 0, which the next check treats as failure.
                For i = 0 To Math.Min(50, UBound(tmp_array_string))
                    X_wert = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    If UBound(X_wert) >= 2 Then
                        If IsNumeric(X_wert(0)) And IsNumeric(X_wert(1)) And IsNumeric(X_wert(2)) Then
                            start_Line = i
                            Exit For
                        End If
                    End If
                Next i
                If start_Line = 0 Then
                    MessageBox.Show("no start data line found !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Linke_Maus_Taste_blockiert = False
                    Label1_dBuV.Visible = False
                    ProgressBar1_dBuV.Visible = False
                    Exit Sub
                End If

                'kontrollieren ob es ein realteilsignal ist
                For i = 0 To Math.Min(50, UBound(tmp_array_string))
                    ' A "Plot type" line whose third token is "Real" ends the import with no
                    ' message, after the flag is cleared and the progress controls are hidden.
                    If InStr(tmp_array_string(i), "Plot type") <> 0 Then
                        X_wert = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                        If X_wert(2) = "Real" Then
                            Linke_Maus_Taste_blockiert = False
                            Label1_dBuV.Visible = False
                            ProgressBar1_dBuV.Visible = False
                            Exit Sub
                        End If
                    End If
                Next i

                'multiplikationsfaktor check
                multiplikations_faktor = 1000
                ' The frequency is scaled by unit. MHz is kept as is, Hz is multiplied by 1e-6
                ' (150000 Hz gives 0.15), and 1000 (GHz) applies when no unit line matches. The later
                ' check wins when both match.
                For i = 1 To start_Line
                    If InStr(tmp_array_string(i), "Frequency / MHz") <> 0 Then
                        multiplikations_faktor = 1
                    End If
                Next i
                For i = 1 To start_Line
                    If InStr(tmp_array_string(i), "Frequency / Hz") <> 0 Then
                        multiplikations_faktor = 0.000001
                    End If
                Next i
                ' This check runs last, so it overrides the two above. An X/Unit line containing
                ' "MHz" keeps the values, one with "GHz" scales by 1000, and any other X/Unit line
                ' containing "Hz" scales by 1e-6.
                For i = 1 To start_Line
                    If InStr(tmp_array_string(i), "X/Unit") <> 0 Then
                        If InStr(tmp_array_string(i), "MHz") <> 0 Then
                            multiplikations_faktor = 1
                            Exit For
                        ElseIf InStr(tmp_array_string(i), "GHz") <> 0 Then
                            multiplikations_faktor = 1000
                            Exit For
                        ElseIf InStr(tmp_array_string(i), "Hz") <> 0 Then
                            multiplikations_faktor = 0.000001
                            Exit For
                        End If
                    End If
                Next i



                'curve labe lesen
                For i = 1 To start_Line
                    ' With more than seven tokens t0..t7 the label becomes "CST import t2t3t4t5 t6
                    ' t7", the first four joined with no space; otherwise only t2 is used. A later
                    ' Curvelabel line overwrites an earlier one, and with none the label stays
                    ' empty.
                    If InStr(tmp_array_string(i), "Curvelabel") <> 0 Then
                        X_wert = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                        If UBound(X_wert) > 6 Then
                            connector_string = "CST import " & X_wert(2) & X_wert(3) & X_wert(4) & X_wert(5) & " " & X_wert(6) & " " & X_wert(7)
                        Else
                            connector_string = "CST import " & X_wert(2)
                        End If
                    End If
                Next i


                'start im speizialen array zwischen speichern
                Dim data_read_in_x(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_y(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_z(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_A(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_B(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_String(25) As String

                '.CST XY Data von temp array ins data_read_in_.array pakchen
                ProgressBar1_dBuV.Maximum = UBound(tmp_array_string)
                ProgressBar1_dBuV.Value = 0
                ' Every data row first has its commas turned into points, so a value written as
                ' 1,5 is split and converted as 1.5 in the next loop.
                For i = start_Line To UBound(tmp_array_string) - 1
                    My.Application.DoEvents()
                    'komma durch punkte ersetzen
                    tmp_array_string(i) = Replace(tmp_array_string(i), ",", ".")
                    ProgressBar1_dBuV.Value = i
                Next i


                Dim x_string, y_string As String
                For i = start_Line To UBound(tmp_array_string) - 1
                    My.Application.DoEvents()
                    ProgressBar1_dBuV.Value = i

                    ' Token 0 is the frequency and tokens 1 and 2 are the two values, so each data
                    ' row must have at least three tokens.
                    Dim sec As Object = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    x_string = sec(1)
                    y_string = sec(2)

                    'real signal
                    Dim tmp_string_array_() As String = re_im_nach_Mag_dB_Phase_Complex(x_string & "i" & y_string).Split("i")
                    ' Frequency times the scale factor; e.g. 0.15 with the default factor 1000 is
                    ' stored as 150, in line with the f[MHz] column header.
                    data_read_in_x(i - start_Line) = (sec(0)) * multiplikations_faktor
                    ' Adds 120 to the first returned value, so -60 is stored as 60; the dB handler
                    ' stores it unchanged.
                    data_read_in_y(i - start_Line) = tmp_string_array_(0) + 120
                    data_read_in_z(i - start_Line) = tmp_string_array_(1)
                    ' The A and B arrays are zero-filled for every row.
                    data_read_in_A(i - start_Line) = 0
                    data_read_in_B(i - start_Line) = 0

                Next i

                ' The node receives 26 fixed text rows. Only row 5 varies, and it carries the
                ' curve label; row 25 holds the tab-separated column header.
                data_read_in_String(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                data_read_in_String(1) = "chksum = &HH00"
                data_read_in_String(2) = "scan settings for RE v3.0"
                data_read_in_String(3) = "09-18-2015"
                data_read_in_String(4) = "---"
                data_read_in_String(5) = connector_string
                data_read_in_String(6) = "|||||0|0|res|res|res|"
                data_read_in_String(7) = "|||||0|0|res|res|res|"
                data_read_in_String(8) = "|||||0|0|res|res|res|"
                data_read_in_String(9) = "|||||0|0|res|res|res|"
                data_read_in_String(10) = "|||||0|0|res|res|res|"
                data_read_in_String(11) = "|||||0|0|res|res|res|"
                data_read_in_String(12) = "|||||0|0|res|res|res|"
                data_read_in_String(13) = "|||||0|0|res|res|res|"
                data_read_in_String(14) = "results for CST"
                data_read_in_String(15) = "time signal : ---"
                data_read_in_String(16) = "---"
                data_read_in_String(17) = "0&H000"
                data_read_in_String(18) = "1&H000"
                data_read_in_String(19) = "2&H000"
                data_read_in_String(20) = "3&H000"
                data_read_in_String(21) = "4&H000"
                data_read_in_String(22) = "5&H000"
                data_read_in_String(23) = "6&H000"
                data_read_in_String(24) = "7&H000"
                data_read_in_String(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak" & vbTab & vbTab & vbTab & vbTab & vbTab & "phase" & vbTab & vbTab & vbTab & vbTab & vbTab & "----"


                Label1_dBuV.Text = "read data from tmp array to treeview, end !"
                Label1_dBuV.Refresh()
                Threading.Thread.Sleep(200)

                'spezialnode daten erzeugen
                Label1_dBuV.Text = "create new data node , start ... "

                '############ node erzeugen ##############
                Dim x_rang_from_dBuV As Decimal = 1000000000000000D
                Dim x_rang_bis_dBuV As Decimal = 0.000000000000001D
                Dim y_rang_from_dBuV As Decimal = 1000000000000000D
                Dim y_rang_bis_dBuV As Decimal = 0.000000000000001D
                Dim z_rang_from_dBuV As Decimal = 1000000000000000D
                Dim z_rang_bis_dBuV As Decimal = 0.000000000000001D
                Dim A_rang_from_dBuV As Decimal = 1000000000000000D
                Dim A_rang_bis_dBuV As Decimal = 0.000000000000001D
                erzeuge_einen_Knoten_Ergebnis_dBuV("CST import",
                                                   "CST import",
                                                   "Settings noch hinzufügen",
                                                   data_read_in_x,        'komma punkt von vorher abgehakt
                                                   data_read_in_y,
                                                   x_rang_from_dBuV, x_rang_bis_dBuV,
                                                   data_read_in_z,
                                                   y_rang_from_dBuV, y_rang_bis_dBuV,
                                                   data_read_in_A,
                                                   z_rang_from_dBuV, z_rang_bis_dBuV,
                                                   data_read_in_B,
                                                   A_rang_from_dBuV, A_rang_bis_dBuV,
                                                   data_read_in_String,
                                                   "phase")
                Label1_dBuV.Text = "create new data node , end"
                Label1_dBuV.Refresh()
                Threading.Thread.Sleep(200)

                ProgressBar1_dBuV.Value = 0
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False

                ' Selects the fourth top-level node, so the tree needs at least four root nodes,
                ' then redraws every selected result into PictureBox_dBuV_Ergebnisse.
                TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes(3)
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                Linke_Maus_Taste_blockiert = False
            End If

        End If
        ' Reached on every path that did not Exit Sub, including clipboard text rejected by the
        ' two checks above.
        Linke_Maus_Taste_blockiert = False
    End Sub


    ''' <summary>
    ''' Same steps as the dBuV handler above, but the first returned value is stored with no +120
    ''' and the X/Unit line is not consulted, so only the "Frequency" lines change the default
    ''' factor of 1000.
    ''' </summary>
    Private Sub CSTData_dB_FromClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CSTData_dB_FromClipboardToolStripMenuItem.Click
        ' Set first and cleared on the early exits and at the end, so it stays set while DoEvents
        ' lets other events run.
        Linke_Maus_Taste_blockiert = True

        'display progressbar and label
        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        Label1_dBuV.Text = "copy data from clipboard to tmp array, please wait...."
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = 1000
        ProgressBar1_dBuV.Value = 0

        'cu from clipboard, paste into temp array
        Me.Cursor = Cursors.WaitCursor
        Dim tmp_array_string() As String = Clipboard.GetText.Split(System.Environment.NewLine)
        Me.Cursor = Cursors.Default

        Label1_dBuV.Text = "copy data from clipboard to tmp array, end !!"
        Label1_dBuV.Refresh()
        Threading.Thread.Sleep(200)

        'lese daten aus temp-array in treeview aus
        Label1_dBuV.Text = "read data from tmp array to treeview, start ...."
        Label1_dBuV.Refresh()


        Dim multiplikations_faktor As Double = 1000000
        Dim Trennzeichen As String() = {" ", vbTab}
        Dim X_wert() As String
        Dim connector_string As String = ""

        ' Clipboard text with fewer than 31 lines or no "CST XY Data" header skips the import and
        ' only clears the flag at the end.
        If UBound(tmp_array_string) >= 30 Then  'sollte schon mehr als 30 zeilen haben
            If InStr(tmp_array_string(0), "CST XY Data") <> 0 Then   'sollte am anfang "CST XY Data heißen"

                'start hser data line suchen
                Dim start_Line As Integer = 0
                For i = 0 To Math.Min(50, UBound(tmp_array_string))
                    X_wert = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    If UBound(X_wert) >= 2 Then
                        If IsNumeric(X_wert(0)) And IsNumeric(X_wert(1)) And IsNumeric(X_wert(2)) Then
                            start_Line = i
                            Exit For
                        End If
                    End If
                Next i
                If start_Line = 0 Then
                    MessageBox.Show("no start data line found !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Linke_Maus_Taste_blockiert = False
                    Label1_dBuV.Visible = False
                    ProgressBar1_dBuV.Visible = False
                    Exit Sub
                End If

                'kontrollieren ob es ein realteilsignal ist
                For i = 0 To Math.Min(50, UBound(tmp_array_string))
                    If InStr(tmp_array_string(i), "Plot type") <> 0 Then
                        X_wert = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                        If X_wert(2) = "Real" Then
                            Linke_Maus_Taste_blockiert = False
                            Label1_dBuV.Visible = False
                            ProgressBar1_dBuV.Visible = False
                            Exit Sub
                        End If
                    End If
                Next i

                'multiplikationsfaktor check
                multiplikations_faktor = 1000
                ' The Hz check runs after the MHz check and wins when both lines are present; e.g.
                ' 150000 with factor 1e-6 is stored as 0.15.
                For i = 1 To start_Line
                    If InStr(tmp_array_string(i), "Frequency / MHz") <> 0 Then
                        multiplikations_faktor = 1
                    End If
                Next i
                For i = 1 To start_Line
                    If InStr(tmp_array_string(i), "Frequency / Hz") <> 0 Then
                        multiplikations_faktor = 0.000001
                    End If
                Next i

                'curve labe lesen
                For i = 1 To start_Line
                    ' The last Curvelabel line wins; more than seven tokens build "CST import
                    ' t2t3t4t5 t6 t7", otherwise only t2 is used.
                    If InStr(tmp_array_string(i), "Curvelabel") <> 0 Then
                        X_wert = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                        If UBound(X_wert) > 6 Then
                            connector_string = "CST import " & X_wert(2) & X_wert(3) & X_wert(4) & X_wert(5) & " " & X_wert(6) & " " & X_wert(7)
                        Else
                            connector_string = "CST import " & X_wert(2)
                        End If
                    End If
                Next i


                'start im speizialen array zwischen speichern
                Dim data_read_in_x(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_y(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_z(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_A(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_B(UBound(tmp_array_string) - start_Line - 1) As Decimal
                Dim data_read_in_String(25) As String

                '.CST XY Data von temp array ins data_read_in_.array pakchen
                ProgressBar1_dBuV.Maximum = UBound(tmp_array_string)
                ProgressBar1_dBuV.Value = 0
                For i = start_Line To UBound(tmp_array_string) - 1
                    My.Application.DoEvents()
                    'komma durch punkte ersetzen
                    tmp_array_string(i) = Replace(tmp_array_string(i), ",", ".")
                    ProgressBar1_dBuV.Value = i
                Next i


                Dim x_string, y_string As String
                For i = start_Line To UBound(tmp_array_string) - 1
                    My.Application.DoEvents()
                    ProgressBar1_dBuV.Value = i

                    Dim sec As Object = tmp_array_string(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    x_string = sec(1)
                    y_string = sec(2)

                    'real signal
                    Dim tmp_string_array_() As String = re_im_nach_Mag_dB_Phase_Complex(x_string & "i" & y_string).Split("i")
                    data_read_in_x(i - start_Line) = (sec(0)) * multiplikations_faktor
                    ' Stored as returned, without the 120 added in the dBuV handler.
                    data_read_in_y(i - start_Line) = tmp_string_array_(0)
                    data_read_in_z(i - start_Line) = tmp_string_array_(1)
                    data_read_in_A(i - start_Line) = 0
                    data_read_in_B(i - start_Line) = 0

                Next i

                data_read_in_String(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                data_read_in_String(1) = "chksum = &HH00"
                data_read_in_String(2) = "scan settings for RE v3.0"
                data_read_in_String(3) = "09-18-2015"
                data_read_in_String(4) = "---"
                data_read_in_String(5) = connector_string
                data_read_in_String(6) = "|||||0|0|res|res|res|"
                data_read_in_String(7) = "|||||0|0|res|res|res|"
                data_read_in_String(8) = "|||||0|0|res|res|res|"
                data_read_in_String(9) = "|||||0|0|res|res|res|"
                data_read_in_String(10) = "|||||0|0|res|res|res|"
                data_read_in_String(11) = "|||||0|0|res|res|res|"
                data_read_in_String(12) = "|||||0|0|res|res|res|"
                data_read_in_String(13) = "|||||0|0|res|res|res|"
                data_read_in_String(14) = "results for CST"
                data_read_in_String(15) = "time signal : ---"
                data_read_in_String(16) = "---"
                data_read_in_String(17) = "0&H000"
                data_read_in_String(18) = "1&H000"
                data_read_in_String(19) = "2&H000"
                data_read_in_String(20) = "3&H000"
                data_read_in_String(21) = "4&H000"
                data_read_in_String(22) = "5&H000"
                data_read_in_String(23) = "6&H000"
                data_read_in_String(24) = "7&H000"
                data_read_in_String(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak" & vbTab & vbTab & vbTab & vbTab & vbTab & "phase" & vbTab & vbTab & vbTab & vbTab & vbTab & "----"


                Label1_dBuV.Text = "read data from tmp array to treeview, end !"
                Label1_dBuV.Refresh()
                Threading.Thread.Sleep(200)

                'spezialnode daten erzeugen
                Label1_dBuV.Text = "create new data node , start ... "

                '############ node erzeugen ##############
                Dim x_rang_from_dBuV As Decimal = 1000000000000000D
                Dim x_rang_bis_dBuV As Decimal = 0.000000000000001D
                Dim y_rang_from_dBuV As Decimal = 1000000000000000D
                Dim y_rang_bis_dBuV As Decimal = 0.000000000000001D
                Dim z_rang_from_dBuV As Decimal = 1000000000000000D
                Dim z_rang_bis_dBuV As Decimal = 0.000000000000001D
                Dim A_rang_from_dBuV As Decimal = 1000000000000000D
                Dim A_rang_bis_dBuV As Decimal = 0.000000000000001D
                erzeuge_einen_Knoten_Ergebnis_dBuV("CST import",
                                                   "CST import",
                                                   "Settings noch hinzufügen",
                                                   data_read_in_x,        'komma punkt von vorher abgehakt
                                                   data_read_in_y,
                                                   x_rang_from_dBuV, x_rang_bis_dBuV,
                                                   data_read_in_z,
                                                   y_rang_from_dBuV, y_rang_bis_dBuV,
                                                   data_read_in_A,
                                                   z_rang_from_dBuV, z_rang_bis_dBuV,
                                                   data_read_in_B,
                                                   A_rang_from_dBuV, A_rang_bis_dBuV,
                                                   data_read_in_String,
                                                   "phase")
                Label1_dBuV.Text = "create new data node , end"
                Label1_dBuV.Refresh()
                Threading.Thread.Sleep(200)

                ProgressBar1_dBuV.Value = 0
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False

                ' Needs at least four root nodes; the fourth is selected before all selected
                ' results are redrawn.
                TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes(3)
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                Linke_Maus_Taste_blockiert = False
            End If

        End If
        Linke_Maus_Taste_blockiert = False
    End Sub




#End Region

    ''' <summary>
    ''' Empty, so the menu opens with no changes.
    ''' </summary>
    Private Sub Zeitsignale_dBuV_ContextMenuStrip_Opening(sender As Object, e As ComponentModel.CancelEventArgs) Handles Zeitsignale_dBuV_ContextMenuStrip.Opening

    End Sub

    ''' <summary>
    ''' Empty, so the panel paints with only its default drawing.
    ''' </summary>
    Private Sub Panel_Linien_Farbe_dBuV_Ergebnisse_Peak_Paint(sender As Object, e As PaintEventArgs) Handles Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.Paint

    End Sub


    Private Sub MathTwoTimeSignalsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MathTwoTimeSignalsToolStripMenuItem.Click
        ' Needs exactly two selected signals; their names, in list order, fill the A and B labels.
        If Welche_dBuV_Zeitsignale_wurden_Selektiert.Count = 2 Then
            dbuV_Mathe_Zeitsignale_Form.calculate_A_Label.Text = Welche_dBuV_Zeitsignale_wurden_Selektiert(0).ToString
            dbuV_Mathe_Zeitsignale_Form.calculate_B_Label.Text = Welche_dBuV_Zeitsignale_wurden_Selektiert(1).ToString
            ' Both panels fill the dialog, so only the one made visible is seen.
            dbuV_Mathe_Zeitsignale_Form.Zwei_ZeitSigne_Panel.Dock = DockStyle.Fill
            dbuV_Mathe_Zeitsignale_Form.Ein_ZeitSigne_Panel.Dock = DockStyle.Fill
            dbuV_Mathe_Zeitsignale_Form.Zwei_ZeitSigne_Panel.Visible = True
            dbuV_Mathe_Zeitsignale_Form.Ein_ZeitSigne_Panel.Visible = False
            ' Modal, so this returns only after the dialog is closed.
            dbuV_Mathe_Zeitsignale_Form.ShowDialog()
        Else
            MessageBox.Show("please, select 2 time signals !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub MathOneTimeSignalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MathOneTimeSignalToolStripMenuItem.Click
        ' Each selected node under root 0, found by the back color
        ' Knoten_Selektiert_Back_Farbe_dBuV, replaces the text, so only the last one in tree order
        ' remains, followed by a line break; with none selected the box stays empty.
        dbuV_Mathe_Zeitsignale_Form.TextBox2.Clear()

        For Each Knoten As TreeNode In TreeView_dBuV.Nodes(0).Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                dbuV_Mathe_Zeitsignale_Form.TextBox2.Text = Knoten.Text & vbNewLine
            End If
        Next Knoten


        ' Same overlay as the two-signal case, but here the one-signal panel is shown, and the
        ' dialog opens whatever the selection count is.
        dbuV_Mathe_Zeitsignale_Form.Zwei_ZeitSigne_Panel.Dock = DockStyle.Fill
        dbuV_Mathe_Zeitsignale_Form.Ein_ZeitSigne_Panel.Dock = DockStyle.Fill
        dbuV_Mathe_Zeitsignale_Form.Zwei_ZeitSigne_Panel.Visible = False
        dbuV_Mathe_Zeitsignale_Form.Ein_ZeitSigne_Panel.Visible = True
        dbuV_Mathe_Zeitsignale_Form.ShowDialog()
    End Sub

    Private Sub Math_ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles Math_ToolStripMenuItem31.Click
        ' Two selected signals go to the two-signal math, anything else to the one-signal math.
        If Welche_dBuV_Zeitsignale_wurden_Selektiert.Count = 2 Then
            MathTwoTimeSignalsToolStripMenuItem_Click(sender, e)
        Else
            MathOneTimeSignalToolStripMenuItem_Click(sender, e)
        End If
    End Sub

End Class
