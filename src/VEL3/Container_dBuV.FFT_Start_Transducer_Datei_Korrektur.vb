' Handles starting the FFT, loading and applying transducer corrections, and showing FFT window
' curves on the Container_dBuV form. Starting an FFT commits grid edits, saves the table to an ini
' file, gathers the highlighted signal nodes under the first tree root and passes them to
' Start_FFT_Messempfaenger. open_Transducer_File parses a correction file in one of three layouts
' into frequency and level arrays and hangs them on a single node under the second tree root.
' berechne_Korrektur_Ergebnis subtracts either a constant or a linearly interpolated correction,
' read from the Tag of that tree branch, from the level rows of a spectrum array passed by
' reference. The remaining handlers estimate a sample limit from free memory, pick window names
' for "auto" rows, and show or repaint the window-curve panel.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Estimates how many samples fit in half the free physical memory at 16 bytes per sample and
    ''' reports the count in millions. For example, 8,000,000,000 free bytes give 8e9 / 2 / 16 =
    ''' 250,000,000, which is shown as 250 [Ms].
    ''' </summary>
    Private Sub dBuV_Speicher_user_Limit_Max_info_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dBuV_Speicher_user_Limit_Max_info_Button.Click
        Dim speicher As Double

        'The available amount of physical memory in the computer.
        speicher = My.Computer.Info.AvailablePhysicalMemory

        'Double   → 8 Bytes
        'Single   → 4 Bytes
        'Integer  → 4 Bytes

        ' Single = 4 Byte = 32 Bits
        ' DOuble = 8 Byte = 64 Bits

        'maximale Anzahl an Messwerten
        'Take 50% of the Memory

        Dim anzahl As Double = speicher / 2 / 16

        MessageBox.Show("max sample points : " & anzahl / 1000000 & " [Ms]", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Replaces every "auto" entry in column 4 of Daten_Simulation_Array with a window name chosen
    ''' from column 2 of the same row. Rows whose column 4 holds any other text are left unchanged.
    ''' </summary>
    Public Sub suche_FFT_Fenster_auto()
        Dim i As Integer
        Dim Wert As String

        For i = 0 To UBound(Daten_Simulation_Array)
            If Daten_Simulation_Array(i, 4) = "auto" Then
                Wert = Daten_Simulation_Array(i, 2)
                ' Wert is a String compared against numeric cases, so it is converted to a number
                ' before matching. "0.2" matches 0.2 and "1000" selects Flat Top. Any value not
                ' listed, such as 50, falls through to Blackman.
                Select Case Wert
                    Case 0.2 : Daten_Simulation_Array(i, 4) = "Welch"
                    Case 1 : Daten_Simulation_Array(i, 4) = "Hanning"
                    Case 9 : Daten_Simulation_Array(i, 4) = "Kaiser a = 6"
                    Case 10 : Daten_Simulation_Array(i, 4) = "Blackman 4th order"
                    Case 120 : Daten_Simulation_Array(i, 4) = "Kaiser a = 18"
                    Case 1000 : Daten_Simulation_Array(i, 4) = "Flat Top"
                    Case Else : Daten_Simulation_Array(i, 4) = "Blackman"
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts the FFT for all highlighted time signals after the current table has been taken over
    ''' and saved.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Start_FFT_Button.Click
        Dim SignalNode As My_dBuV_Node
        Dim CounterNodes As Integer
        Dim Selected_Nodes(0) As My_dBuV_Node
        Dim Nachricht As String
        Dim FileName As String

        'die TextBox hält das Datum, Achtung  !
        '-                das ist dan nicht der event change !!
        DataGridView1.EndEdit()

        FileName = My.Application.Info.DirectoryPath & "\ini\SimStart_sca.ini"

        ' The values are taken over, written to the array and then saved to FileName, in that
        ' order, before any nodes are collected.
        uebernehme_Daten()
        schreibe_Daten_nach_Array()
        speicher_RE_Tabelle(FileName)

        'select all Signale  [ready to excute] ... und sortiere sie aus.
        'mit der sort of nodes collection werden die nodes gefunden ...
        For Each SignalNode In TreeView_dBuV.Nodes(0).Nodes

            ' A signal counts as selected only when its BackColor equals
            ' Knoten_Selektiert_Back_Farbe_dBuV. Only direct children of the first root node are
            ' checked.
            If SignalNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                ' Grow-by-one pattern: the node goes into the last, empty slot and the array is
                ' then extended by one. After the loop, one unused slot therefore always remains
                ' at the end.
                Selected_Nodes(UBound(Selected_Nodes)) = SignalNode
                ReDim Preserve Selected_Nodes(UBound(Selected_Nodes) + 1)
            End If

        Next

        ' Drops that spare slot. When nothing matched, the array shrinks from one element to zero,
        ' which the Length check below catches.
        ReDim Preserve Selected_Nodes(UBound(Selected_Nodes) - 1)

        If Selected_Nodes.Length = 0 Then
            MessageBox.Show("keine Zeitsignale ausgewählt !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Selected_Nodes(0) Is Nothing Then
            MessageBox.Show("keine Zeitsignale ausgewählt !", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Builds a text of at most 11 node names (indices 0 to 10), one per line.
        Nachricht = ""
        For CounterNodes = 0 To UBound(Selected_Nodes)
            Nachricht &= Selected_Nodes(CounterNodes).Text
            If CounterNodes >= 10 Then Exit For
            Nachricht &= vbNewLine
        Next

        ' When the loop ends normally, CounterNodes is UBound + 1. It is smaller than UBound only
        ' when the loop stopped at index 10 with nodes left over; for example, 15 nodes give 10 <
        ' 14, so the dots are appended.
        If CounterNodes < UBound(Selected_Nodes) Then
            Nachricht &= " ................"
        End If

        ' The message list is emptied right before Start_FFT_Messempfaenger runs, so it starts the
        ' run with no entries.
        Nachrichten_ListView_dBuV.Items.Clear()

        Start_FFT_Messempfaenger(Selected_Nodes)

    End Sub


    ''' <summary>
    ''' Reads a correction file into frequency and level arrays and replaces the child of
    ''' TreeView_dBuV.Nodes(1).Nodes(1) with a new node that holds them. A non-empty Knoten_Text
    ''' becomes the node text.
    ''' </summary>
    Public Sub open_Transducer_File(ByVal spath As String, Optional ByVal Knoten_Text As String = "")
        Dim File_stream() As String = Nothing
        Dim CounterFileStream As Integer
        Dim CounterFileStreamY As Integer
        '---------------------------------
        Dim seps() As String = {",", " ", Chr(9)}
        Dim sep_split() As Object
        '---------------------------------
        Dim f_MHz(0) As Decimal
        Dim y1_dB(0) As Decimal
        Dim y2_dB(0) As Decimal
        Dim nur_f_MHz_ohne_Offset As Boolean
        Dim Transducer_Datei_Version As Integer
        Dim Zaehler_Normal_Daten As Integer
        '----------------------------------------
        Dim Einzelner_Datei_Knoten As My_dBuV_Node
        Dim Fehlerf As Exception

        ' Defaults are version 2 with data searched from line index 5 onward. Both values change
        ' only when a "[MHz]" line is found.
        Transducer_Datei_Version = 2
        Zaehler_Normal_Daten = 5
        'version = 2  → (ohne Offset 3 Zahlenwerte) feste Kolonnen Breite 4 - 5 - 3 - 5
        'version = 3  →  (with Offset, 3 Zahlenwerte), feste Kolonnen Breite !! 4 - 5 - 4 - 5 
        '......................................................................................................

        Try
            ' Any read failure leaves File_stream as Nothing, which the block below handles.
            File_stream = IO.File.ReadAllLines(spath)
        Catch Fehlerf
            File_stream = Nothing
        End Try
        '----------------------------------------------------------
        If IsNothing(File_stream) Then
            ' On a failed read, the stored correction in the Tag is cleared and the transducer is
            ' switched off.
            TreeView_dBuV.Nodes(1).Nodes(1).Tag = Nothing

            Transducer_off_RadioButton.Checked = True
            Transducer_FileName_TextBox.Text = "---"

            MessageBox.Show("Korrektur Daten konnten nicht gelesen werden !", "error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        '----------------------------------------------------------
        'Find Zero offset

        For CounterFileStream = 0 To UBound(File_stream)
            ' Only the first line containing "[MHz]" counts. Parsing then starts at that line, and
            ' the line itself is skipped because its fields are not numeric.
            If InStr(File_stream(CounterFileStream), "[MHz]") Then
                Transducer_Datei_Version = 3
                Zaehler_Normal_Daten = CounterFileStream
                '----------------------------------------------------------
                sep_split = File_stream(CounterFileStream + 1).Split(seps, StringSplitOptions.RemoveEmptyEntries)
                ' The line after the header decides the layout. Three numeric fields select the
                ' three-column parse; anything else keeps the two-column version 3 parse.
                If UBound(sep_split) < 2 OrElse Not (IsNumeric(sep_split(0)) And IsNumeric(sep_split(1)) And IsNumeric(sep_split(2))) Then
                    Exit For
                End If
                nur_f_MHz_ohne_Offset = True
                Exit For
            End If
        Next
        '----------------------------------------------------------
        If Transducer_Datei_Version = 2 Then

            'Version = 2 = feste Kolonnenbreite : kein Offset, 3 Zhalenwerte

            For CounterFileStreamY = Zaehler_Normal_Daten To UBound(File_stream)

                ' Fields are split on comma, space or tab with empty entries removed, so runs of
                ' spaces in fixed-width columns act as one separator.
                sep_split = File_stream(CounterFileStreamY).Split(seps, StringSplitOptions.RemoveEmptyEntries)

                ' Lines without two leading numeric fields, such as text headers, are skipped.
                If UBound(sep_split) >= 1 AndAlso IsNumeric(sep_split(0)) AndAlso IsNumeric(sep_split(1)) Then

                    ' Version 2 values are scaled: the first field is divided by 1000 and the
                    ' second by 10. For example, "150000 125" gives 150 and 12.5.
                    f_MHz(UBound(f_MHz)) = sep_split(0) / 1000
                    y1_dB(UBound(y1_dB)) = sep_split(1) / 10

                    ' This uses the same grow-by-one pattern as the node list: write into the last
                    ' slot, then extend, leaving one spare slot.
                    ReDim Preserve f_MHz(UBound(f_MHz) + 1)
                    ReDim Preserve y1_dB(UBound(y1_dB) + 1)

                End If

            Next
            ' Removes the spare slot. If no line matched, the arrays end up empty.
            ReDim Preserve f_MHz(UBound(f_MHz) - 1)
            ReDim Preserve y1_dB(UBound(y1_dB) - 1)

        Else

            If nur_f_MHz_ohne_Offset = False Then
                'keine sonder Version

                For CounterFileStreamY = Zaehler_Normal_Daten To UBound(File_stream)

                    sep_split = File_stream(CounterFileStreamY).Split(seps, StringSplitOptions.RemoveEmptyEntries)

                    If UBound(sep_split) >= 1 AndAlso IsNumeric(sep_split(0)) AndAlso IsNumeric(sep_split(1)) Then

                        ' Version 3 values are stored as read, without scaling.
                        f_MHz(UBound(f_MHz)) = sep_split(0)
                        y1_dB(UBound(y1_dB)) = sep_split(1)

                        ReDim Preserve f_MHz(UBound(f_MHz) + 1)
                        ReDim Preserve y1_dB(UBound(y1_dB) + 1)

                    End If

                Next
                ReDim Preserve f_MHz(UBound(f_MHz) - 1)
                ReDim Preserve y1_dB(UBound(y1_dB) - 1)

            Else
                'version 3 = feste Kolonnenbreite (4,5,4,5) : mit offset , 3 Zahlenwerte

                For CounterFileStreamY = Zaehler_Normal_Daten To UBound(File_stream)

                    sep_split = File_stream(CounterFileStreamY).Split(seps, StringSplitOptions.RemoveEmptyEntries)

                    ' Only lines with three numeric fields are taken here, and the third value
                    ' goes to y2_dB.
                    If UBound(sep_split) >= 2 AndAlso IsNumeric(sep_split(0)) AndAlso IsNumeric(sep_split(1)) AndAlso IsNumeric(sep_split(2)) Then

                        f_MHz(UBound(f_MHz)) = sep_split(0)
                        y1_dB(UBound(y1_dB)) = sep_split(1)
                        y2_dB(UBound(y2_dB)) = sep_split(2)

                        ReDim Preserve f_MHz(UBound(f_MHz) + 1)
                        ReDim Preserve y1_dB(UBound(y1_dB) + 1)
                        ReDim Preserve y2_dB(UBound(y2_dB) + 1)

                    End If

                Next
                ReDim Preserve f_MHz(UBound(f_MHz) - 1)
                ReDim Preserve y1_dB(UBound(y1_dB) - 1)
                ReDim Preserve y2_dB(UBound(y2_dB) - 1)

            End If

        End If

        ' Removing the existing first child means only one transducer node stays under this branch
        ' after loading.
        If TreeView_dBuV.Nodes(1).Nodes(1).GetNodeCount(False) >= 1 Then
            TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0).Remove()
        End If

        'ad node speicher
        '------------------------------------
        Einzelner_Datei_Knoten = New My_dBuV_Node

        If Knoten_Text = "" Then
            ' Without Knoten_Text, the node is named after OpenFileDialog1.FileName, not after
            ' spath.
            Einzelner_Datei_Knoten.Text = nur_FileName_ohne_Extension(OpenFileDialog1.FileName)
        Else
            Einzelner_Datei_Knoten.Text = Knoten_Text
        End If

        Einzelner_Datei_Knoten.Name = "Transducer"
        Einzelner_Datei_Knoten.Tag = 2 'programm ID
        ' The raw file lines are kept on the node together with the parsed arrays.
        Einzelner_Datei_Knoten.Datei_roh_Daten = File_stream
        Einzelner_Datei_Knoten.x_data_Node = f_MHz
        ' y2 data is attached only when y2_dB has at least three entries. Version 2 and two-column
        ' files leave y2_dB with a single element, so their node gets no y2 data.
        Einzelner_Datei_Knoten.y1_data_Node = y1_dB
        'noch keine Phase in der Korrektur file!!
        If UBound(y2_dB) > 1 Then Einzelner_Datei_Knoten.y2_data_Node = y2_dB

        ' This gives "Transducer_Version2" or "Transducer_Version3", from Transducer_Datei_Version.
        Einzelner_Datei_Knoten.Datei_roh_Daten_info = "Transducer_Version" & Transducer_Datei_Version

        TreeView_dBuV.Nodes(1).Nodes(1).Nodes.Add(Einzelner_Datei_Knoten)
        TreeView_dBuV.Nodes(1).Nodes(1).Expand()

        Transducer_file_RadioButton.Checked = True
        ' The text box and label are filled from OpenFileDialog1.FileName even when spath was
        ' passed in by the caller.
        Transducer_FileName_TextBox.Text = nur_FileName(OpenFileDialog1.FileName)
        Transducer_FilePfad_Label.Text = OpenFileDialog1.FileName

    End Sub

    ''' <summary>
    ''' Lets the user pick one .cfd file. FileName is cleared first, so a cancelled dialog leaves no
    ''' stale name, and loading runs only on OK.
    ''' </summary>
    Private Sub open_Transducer_file_PictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles open_Transducer_file_PictureBox.Click

        OpenFileDialog1.Filter = "transducer file|*.cfd"
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            open_Transducer_File(OpenFileDialog1.FileName)

        End If

    End Sub

    ''' <summary>
    ''' Applies the selected transducer correction to SignalFrequenz_Array in place. Row 0 holds
    ''' frequencies, rows 1 and 2 hold levels, and there is one column per sample. Error_in_FFT is
    ''' only ever set to True here, on a range mismatch, and korrektur_durch receives text
    ''' describing the correction used.
    ''' </summary>
    Public Sub berechne_Korrektur_Ergebnis(ByRef SignalFrequenz_Array(,) As Object, ByRef Error_in_FFT As Boolean, ByRef korrektur_durch As String)
        Dim y As Double
        Dim Punkt_x As Double
        Dim punkt_x_neu As Double
        Dim Zaehler As Double
        Dim korrigiertes_SignalFrequenz_Array(,) As Object
        Dim Counter As Single
        Dim Counter_j As Single

        ' With the transducer off, the array is left untouched.
        If Transducer_off_RadioButton.Checked = True Then
            korrektur_durch = "Transducer: false"
            Exit Sub
        End If

        If Transducer_const_RadioButton.Checked Then

            ' The text box content is converted implicitly to Double.
            y = Transduce_const_Wert_TextBox.Text
            'Begin Progress Bar
            Label1_dBuV.Visible = True
            Label1_dBuV.Text = "berechne Transducer, start ..."
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ' Maximum is the last column index, so each Value = Zaehler stays within the bar's
            ' range.
            ProgressBar1_dBuV.Maximum = UBound(SignalFrequenz_Array, 2)
            ProgressBar1_dBuV.Value = 0
            Threading.Thread.Sleep(100)

            For Zaehler = 0 To UBound(SignalFrequenz_Array, 2)
                ' DoEvents lets the form repaint the progress bar and handle input while the loop
                ' runs.
                My.Application.DoEvents()
                ProgressBar1_dBuV.Value = Zaehler
                ' The same constant is subtracted from both level rows; for example, levels 40 and
                ' 38 with a constant of 6 become 34 and 32.
                SignalFrequenz_Array(1, Zaehler) -= y
                SignalFrequenz_Array(2, Zaehler) -= y
            Next

            korrektur_durch = "Transducer const. : true" & Transduce_const_Wert_TextBox.Text
            ProgressBar1_dBuV.Value = 0
            Label1_dBuV.Text = "berechne Transducer, ende ..."
            Label1_dBuV.Refresh()
            Threading.Thread.Sleep(100)

            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

        ElseIf Transducer_file_RadioButton.Checked Then

            ReDim korrigiertes_SignalFrequenz_Array(2, 0)
            ' The correction table comes from the Tag of Nodes(1).Nodes(1), with frequencies in
            ' row 0 and correction values in row 1. The range checks treat its first and last
            ' columns as its lowest and highest frequencies.
            Dim Transducer_Array(,) As Object = TreeView_dBuV.Nodes(1).Nodes(1).Tag

            'Progressbar
            Counter_j = 0
            Label1_dBuV.Visible = True
            Label1_dBuV.Text = "berechne Transducer, start ..."
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ProgressBar1_dBuV.Maximum = UBound(SignalFrequenz_Array, 2)
            ProgressBar1_dBuV.Value = 0
            Threading.Thread.Sleep(100)

            ' A signal that starts below the first table frequency aborts with Error_in_FFT set,
            ' before any value is changed.
            If SignalFrequenz_Array(0, LBound(SignalFrequenz_Array, 2)) < Transducer_Array(0, LBound(Transducer_Array, 2)) Then  'Startfrequenz <> Startfrequnz
                MessageBox.Show("error, no valid correction for frequency Start @ f : " & Transducer_Array(0, LBound(Transducer_Array, 2)) & " MHz , set f Start to : " & Transducer_Array(0, LBound(Transducer_Array, 2)) & " MHz", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Error_in_FFT = True
                Exit Sub
            End If

            ' The upper check uses the last nonzero frequency among the final four columns,
            ' skipping trailing zero columns. For example, frequencies ending 500, 0, 0 give 500.
            Punkt_x = SignalFrequenz_Array(0, UBound(SignalFrequenz_Array, 2))
            If Punkt_x = 0 Then
                Punkt_x = SignalFrequenz_Array(0, UBound(SignalFrequenz_Array, 2) - 1)
                If Punkt_x = 0 Then
                    Punkt_x = SignalFrequenz_Array(0, UBound(SignalFrequenz_Array, 2) - 2)
                    If Punkt_x = 0 Then
                        Punkt_x = SignalFrequenz_Array(0, UBound(SignalFrequenz_Array, 2) - 3)
                    End If
                End If
            End If

            '--------------------------------------------
            ' das ist eine design Aussage. Ein Error Abbruch, oder eine Message oder nimm den letzten bekannten Wert von der Korrektur File. Ich meine ein Abbruch. Danach ist Tag beschäftung. 

            If Punkt_x > Transducer_Array(0, UBound(Transducer_Array, 2)) Then 'Stopfrequenz <> Stopfrequenz
                '.................................................
                MessageBox.Show("error, f max passt nichtt @ f : ", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A last frequency above the table's highest frequency aborts the same way.
                Error_in_FFT = True
                Exit Sub
            End If

            'neue table mit kürzere liste erstellen

            For Counter = 0 To UBound(SignalFrequenz_Array, 2)
                My.Application.DoEvents()
                ProgressBar1_dBuV.Value = Counter

                ' Samples outside the table range get no entry in the result, so the corrected
                ' array can have fewer columns than the input.
                If SignalFrequenz_Array(0, Counter) >= Transducer_Array(0, LBound(Transducer_Array, 2)) And SignalFrequenz_Array(0, Counter) <= Transducer_Array(0, UBound(Transducer_Array, 2)) Then

                    ' A linear search finds the first segment whose end frequencies enclose the
                    ' sample. At an exact table frequency, the earlier segment wins.
                    For Counter_j = 0 To UBound(Transducer_Array, 2) - 1

                        'reduziere die signal werte
                        If SignalFrequenz_Array(0, Counter) >= Transducer_Array(0, Counter_j) And SignalFrequenz_Array(0, Counter) <= Transducer_Array(0, Counter_j + 1) Then
                            '--------------------------------------------------------------------------------------------------
                            'normaler Korrektur wert ... 
                            punkt_x_neu = (((Transducer_Array(1, Counter_j + 1) - Transducer_Array(1, Counter_j)) / (Transducer_Array(0, Counter_j + 1) - Transducer_Array(0, Counter_j)) * (SignalFrequenz_Array(0, Counter) - Transducer_Array(0, Counter_j))) + Transducer_Array(1, Counter_j))

                            ' punkt_x_neu is a linear interpolation between two table points. With
                            ' (100, 10) and (200, 14), a sample at 150 gets 10 + 4 / 100 * 50 =
                            ' 12, and 12 is subtracted from both level rows.
                            korrigiertes_SignalFrequenz_Array(0, UBound(korrigiertes_SignalFrequenz_Array, 2)) = SignalFrequenz_Array(0, Counter)
                            korrigiertes_SignalFrequenz_Array(1, UBound(korrigiertes_SignalFrequenz_Array, 2)) = SignalFrequenz_Array(1, Counter) - punkt_x_neu
                            korrigiertes_SignalFrequenz_Array(2, UBound(korrigiertes_SignalFrequenz_Array, 2)) = SignalFrequenz_Array(2, Counter) - punkt_x_neu
                            ReDim Preserve korrigiertes_SignalFrequenz_Array(2, UBound(korrigiertes_SignalFrequenz_Array, 2) + 1)
                            ' Leaving the inner loop after the first matching segment means each
                            ' sample is written only once.
                            Exit For
                        End If

                    Next

                End If
            Next

            'gib die array neu
            If korrigiertes_SignalFrequenz_Array.Length > 3 Then
                ' A length above 3 means at least one column was written, since an empty result is
                ' 3 × 1 = 3 cells. Only then is the spare column dropped and the caller's array
                ' replaced; otherwise the input array stays unchanged.
                ReDim Preserve korrigiertes_SignalFrequenz_Array(2, UBound(korrigiertes_SignalFrequenz_Array, 2) - 1) 'das letzte wahr eine doubl setzung
                ReDim SignalFrequenz_Array(2, UBound(korrigiertes_SignalFrequenz_Array, 2))
                ' Because the parameter is ByRef, this assignment hands the shorter corrected
                ' array back to the caller.
                SignalFrequenz_Array = korrigiertes_SignalFrequenz_Array
            End If

            'begin setzte die Endwerte begin ausgabe        
            korrektur_durch = "Transducer file. : true" & Transducer_FileName_TextBox.Text

            ProgressBar1_dBuV.Value = 0
            Label1_dBuV.Text = "berechne Transducer, ende ..."
            Label1_dBuV.Refresh()
            Threading.Thread.Sleep(100)

            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

        End If

    End Sub

    Private Sub zeige_Filter_Kurven_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles zeige_Filter_Kurven_Button.Click
        ' The panel fills its container and tab index 1 is selected, so the window curves come
        ' into view.
        show_FFT_Windows_Panel.Dock = DockStyle.Fill
        show_FFT_Windows_Panel.Visible = True
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub show_FFT_Windows_Panel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles show_FFT_Windows_Panel.Resize
        ' Keeps the exit button 60 px from the right edge and 30 px from the bottom whenever the
        ' panel is resized.
        exit_FFT_Windows_Button.Left = show_FFT_Windows_Panel.Width - 60
        exit_FFT_Windows_Button.Top = show_FFT_Windows_Panel.Height - 30
    End Sub

    Private Sub Welch_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Welch_show_FFT_Winow_CheckBox.CheckedChanged
        ' Each window check box only repaints show_FFT_Window_PictureBox, so its painting runs
        ' again with the new check state.
        show_FFT_Window_PictureBox.Refresh()
    End Sub

    Private Sub Hanning_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Hanning_show_FFT_Winow_CheckBox.CheckedChanged
        show_FFT_Window_PictureBox.Refresh()
    End Sub

    Private Sub Haming_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Haming_show_FFT_Winow_CheckBox.CheckedChanged
        show_FFT_Window_PictureBox.Refresh()
    End Sub

    Private Sub Blackman_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Blackman_show_FFT_Winow_CheckBox.CheckedChanged
        show_FFT_Window_PictureBox.Refresh()
    End Sub

    Private Sub Blackman4_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Blackman4_show_FFT_Winow_CheckBox.CheckedChanged
        show_FFT_Window_PictureBox.Refresh()
    End Sub

    Private Sub FlatTop_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlatTop_show_FFT_Winow_CheckBox.CheckedChanged
        show_FFT_Window_PictureBox.Refresh()
    End Sub

    Private Sub Kaiser6_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Kaiser6_show_FFT_Winow_CheckBox.CheckedChanged
        show_FFT_Window_PictureBox.Refresh()
    End Sub

    Private Sub Kaiser12_show_FFT_Winow_CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Kaiser12_show_FFT_Winow_CheckBox.CheckedChanged
        ' Like the other check box handlers above, this one only triggers a repaint.
        show_FFT_Window_PictureBox.Refresh()
    End Sub

End Class
