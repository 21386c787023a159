' Restores the sub-nodes of a saved project folder into the form's tree view and controls, writes
' a node's time signal to a text file, and handles the open-project button, the time-file menu
' item and form closing. dBuV_Lese_Unterknoten_Daten picks its work from the sub-node number: 0
' reads time signals from numbered .tin descriptors, 1 restores control settings from set.sin, 2
' builds limit curves from .lin descriptors, and 3 builds result nodes from .ein descriptors. In
' cases 0, 2 and 3 each descriptor gives the node name in element 1 and the data file, relative to
' the project folder, in element 3. Failures are posted with symbol 5 and successful opens with
' symbol 2, both through Meine_Nachricht_dBuV. The first failure returns from the method, so later
' files are not read. FormClosing sets a flag before the FormClosed handler stores the ini data.
Imports System.Math
Imports System.IO
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form


#Region "äffne Node des Baum Untermenues"

    ''' <summary>
    ''' Haupt_Knoten_Nummer is used as the number of numbered descriptor files to read, from 0 up to
    ''' Haupt_Knoten_Nummer - 1, so a value of 0 reads nothing in cases 0, 2 and 3; case 1 ignores
    ''' it.
    ''' </summary>
    Sub dBuV_Lese_Unterknoten_Daten(ByVal spath As String, ByVal t_View As TreeView, ByVal Haupt_Knoten_Nummer As Integer, ByVal Unter_knoten_Nummer As Integer, ByVal Projekt_GUID As String)
        Dim set_data, dA_RE_Tabelle As Array
        Dim i, Anzahl_Dateien As Integer
        Select Case Unter_knoten_Nummer
            Case 0 'Änderung v1.0000 03.11.2015 /* zeitdaten einlesen */
                ' For example, Haupt_Knoten_Nummer = 3 reads 0.tin, 1.tin and 2.tin in that order.
                Anzahl_Dateien = Haupt_Knoten_Nummer - 1
                For i = 0 To Anzahl_Dateien
                    set_data = oeffne_zeit_signal(spath & "\" & CStr(i) & ".tin")
                    If IsNothing(set_data) Then
                        Nachricht_short_text_dBuv = "can't open file : " & spath & "\" & CStr(i) & ".tin"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    End If
                    ' The same reader that loaded the descriptor also loads the data table it
                    ' names in element 3.
                    dA_RE_Tabelle = oeffne_zeit_signal(spath & "\" & set_data(3))
                    If IsNothing(dA_RE_Tabelle) Then
                        Nachricht_short_text_dBuv = "can't open file : " & spath & "\" & set_data(3)
                        Nachricht_full_text_dBuv = "can't open file : " & spath & "\" & set_data(3)
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    Else
                        Nachricht_short_text_dBuv = "open file : " & spath & "\" & set_data(3)
                        Nachricht_full_text_dBuv = "open file : " & spath & "\" & set_data(3)
                        Nachricht_symbol_dBuv = 2
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    End If
                    Dim split_dBuV As Object
                    ' The format string is split on commas, and fields 1, 2 and 3 are used as the
                    ' start column, the end column and the end row index.
                    split_dBuV = Split(ermittle_txt_Zeit_file_format(dA_RE_Tabelle), ",")

                    Dim start_array_index As Integer = 0
                    Dim start_column_index As Integer


                    Dim end_array_index As Integer
                    Dim end_column_index As Integer
                    start_column_index = split_dBuV(1)
                    end_array_index = UBound(dA_RE_Tabelle)
                    end_column_index = split_dBuV(2)

                    ' Minimum seeds start huge and maximum seeds start tiny so the array builder
                    ' can narrow them to the data's range; the resulting values then go to the new
                    ' node.
                    Dim x_minValue As Decimal = 1000000000000000000000D
                    Dim x_maxValue As Decimal = 0.000000000000000000001D

                    Dim y_minValue As Decimal = 1000000000000000000000D
                    Dim y_maxValue As Decimal = 0.000000000000000000001D

                    Dim x_Array As Decimal() = Nothing
                    Dim y1_Array As Decimal() = Nothing

                    ' A True result from this check is treated as not enough memory, and the load
                    ' ends before any arrays are built.
                    If kann_Array_erzeugt_werden(end_array_index, start_column_index) Then
                        Nachricht_short_text_dBuv = " can´t read data! not enough memory !" & spath & "\" & set_data(3)
                        Nachricht_full_text_dBuv = " daten konnten nicht gelesen werden ! speicher voll !" & spath & "\" & set_data(3)
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    End If
                    ' The indexes are set again from the format fields so the arrays span rows 0
                    ' to field 3 instead of the whole table.
                    start_array_index = 0
                    start_column_index = split_dBuV(1)
                    end_array_index = split_dBuV(3)
                    end_column_index = split_dBuV(2)

                    Dim ok_einheit As Integer = 1
                    ' The builder fills x_Array, y1_Array and the x and y ranges, and these then
                    ' become a time-signal node named by the project path joined with descriptor
                    ' element 1.
                    erstelle_Zeit_Arrays_für_TreeNode(start_array_index, dA_RE_Tabelle, start_column_index, end_array_index, end_column_index, x_Array, y1_Array, y_minValue, y_maxValue, ok_einheit, x_minValue, x_maxValue)
                    erzeuge_einen_Knoten_Zeitsignal(spath & "\" & set_data(1), x_Array, y1_Array, y_minValue, y_maxValue, "", x_minValue, x_maxValue)
                Next
            Case 1 'Änderung  v1.0000 03.11.2015 /* setting-daten einlesen */
                ' Unlike the other cases, this result is not checked for Nothing before its fields
                ' are read.
                set_data = oeffne_zeit_signal(spath & "\" & "set.sin")
                ' The settings file has fixed field positions. Its elements are converted
                ' implicitly to Boolean, Integer or text as each control needs, so a field that
                ' cannot be converted raises an error at run time.
                Projekt_GUID = set_data(0)
                use_slow_algo_RadioButton.Checked = set_data(2)
                use_fast_algo_RadioButton.Checked = set_data(3)
                ' SelectedItem is given an Integer, so it selects only a list item that compares
                ' equal to that Integer.
                dBuV_over_Sampling_slow_Algo_ComboBox1.SelectedItem = CInt(set_data(4)) 'slow Over Sampling
                dBuV_over_Sampling_fast_Algo_ComboBox2.SelectedItem = CInt(set_data(5)) 'fast Over Sampling
                dBuV_over_Lap_fast_Algo_RadioButton1.Checked = set_data(6)  ' fast with Over Lap
                dBuV_no_over_Lap_fast_Algo_RadioButton2.Checked = set_data(7)  ' fast no Over Lap
                dBuV_Speicher_Max_RadioButton3.Checked = set_data(8)  'Speicher dBuV  max   
                dBuV_Speicher_user_Limit_Max_RadioButton5.Checked = set_data(9)
                dBuV_Speicher_user_Limit_Max_TextBox1.Text = set_data(10)
                dBuV_Speicher_Memory_Max_RadioButton4.Checked = set_data(11) 'Speicher begrenze    

                Single_Shot_RadioButton2.Checked = set_data(12) ' Single_shot aktivieren
                Single_Shot_TextBox2.Text = set_data(13)
                Single_Shot_RadioButton1.Checked = set_data(14) ' Single_shot mit maximum nur im Fenster
                Single_Shot_TextBox1.Text = set_data(15)
                single_shot_ComboBox_Fenster.SelectedItem = set_data(16)

                Transducer_off_RadioButton.Checked = set_data(17)
                Transducer_const_RadioButton.Checked = set_data(18)
                Transduce_const_Wert_TextBox.Text = set_data(19)
                Transducer_file_RadioButton.Checked = set_data(20)
                Transducer_FileName_TextBox.Text = set_data(21)
                ' The scaling table sca.sca is loaded every time settings are restored, whatever
                ' the transducer choice.
                lade_RE_Tabelle(spath & "\" & "sca.sca")
                'auch dem Transducer berücksichtigen
                If set_data(24) = "Transducer Data : true" Then
                    open_Transducer_File(spath & "\" & "tra.tra", "")
                End If
                ' auch dem Begrenzungsfenster statten
                If UBound(set_data) > 25 Then 'beim Laden hinzugefügt , muss die Version prüfen 
                    dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked = set_data(26) 'Across Nearby RBW : true
                    dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text = set_data(27) ' und dessen Fenstergröße
                    qp_slow_CheckBox.Checked = set_data(28)
                End If

            Case 2 'Änderung  v1.0000 03.11.2015 /* limit-daten einlesen */
                Anzahl_Dateien = Haupt_Knoten_Nummer - 1
                For i = 0 To Anzahl_Dateien
                    set_data = oeffne_zeit_signal(spath & "\" & CStr(i) & ".lin")
                    If IsNothing(set_data) Then
                        Nachricht_short_text_dBuv = "can't open file : " & spath & "\" & CStr(i) & ".lin"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    End If
                    dA_RE_Tabelle = oeffne_zeit_signal(spath & "\" & set_data(3))
                    ' The label and progress bar are hidden for each limit file before its data
                    ' table is checked.
                    Label1_dBuV.Visible = False
                    ProgressBar1_dBuV.Visible = False
                    If IsNothing(dA_RE_Tabelle) Then
                        Nachricht_short_text_dBuv = "can't open file : " & spath & "\" & set_data(3)
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    End If

                    Dim n_knoten_choose_limit As New My_dBuV_Node
                    n_knoten_choose_limit.Datei_roh_Daten = dA_RE_Tabelle
                    ' The requested name from descriptor element 1 goes through Prüfe_Knoten_Name
                    ' together with the limit root Nodes(2) before it becomes the node text.
                    n_knoten_choose_limit.Text = Prüfe_Knoten_Name(TreeView_dBuV.Nodes(2), set_data(1))
                    Dim nodes_count As Integer = TreeView_dBuV.Nodes(2).Nodes.Count  'höchste Art 10 farben 10
                    ' The style index wraps to 0 when count + 1 reaches the upper bound of the
                    ' time-colour array. For example, with an upper bound of 10, counts 0 to 8
                    ' pick their own style and 9 or more reuse style 0.
                    If nodes_count + 1 >= UBound(Linien_Farben_dBuV_time_Parameter_Color) Then nodes_count = 0
                    n_knoten_choose_limit.Name = "Grenzwert"
                    n_knoten_choose_limit.Tag = 2  'signal : 1 ; Limit : 2 ; Metric : 3 ; Result : 4:
                    n_knoten_choose_limit.Strich_Art_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichArt(nodes_count)
                    n_knoten_choose_limit.Strich_Dicke_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichDicke(nodes_count)
                    n_knoten_choose_limit.Farbe_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_Color(nodes_count)

                    ' Each array starts with one slot. Every accepted row fills the last slot and
                    ' then grows the array by one, so after the loop there is always one unused
                    ' slot at the end.
                    Dim x_all(0) As Decimal
                    Dim y_all(0) As Decimal
                    For Zeile As Integer = 0 To UBound(dA_RE_Tabelle)
                        Dim split_Punkt As Object
                        ' Rows are split on tabs, and only rows with exactly two numeric fields
                        ' are kept. Headers, blank lines and rows with more columns are skipped.
                        split_Punkt = dA_RE_Tabelle(Zeile).split(ControlChars.Tab)
                        If UBound(split_Punkt) = 1 Then
                            If IsNumeric(split_Punkt(0)) And IsNumeric(split_Punkt(1)) Then
                                ' The text fields are converted implicitly to Decimal, so the
                                ' decimal separator follows the current culture.
                                x_all(UBound(x_all)) = split_Punkt(0)
                                y_all(UBound(y_all)) = split_Punkt(1)
                                ReDim Preserve x_all(UBound(x_all) + 1)
                                ReDim Preserve y_all(UBound(y_all) + 1)
                            End If
                        End If
                    Next
                    ' letzten punkt löschen
                    If UBound(x_all) >= 1 Then
                        ReDim Preserve x_all(UBound(x_all) - 1)
                        ReDim Preserve y_all(UBound(y_all) - 1)
                    End If

                    n_knoten_choose_limit.x_data_Node = x_all
                    n_knoten_choose_limit.y1_data_Node = y_all
                    TreeView_dBuV.Nodes(2).Nodes.Add(n_knoten_choose_limit)

                Next
            Case 3 'Änderung      /* Result-daten einlesen */
                Anzahl_Dateien = Haupt_Knoten_Nummer - 1
                For i = 0 To Anzahl_Dateien
                    ' Result descriptors use the .ein extension, and element 3 names the fdd
                    ' result file.
                    set_data = oeffne_zeit_signal(spath & "\" & CStr(i) & ".ein")
                    ' If a result descriptor is missing, loading stops here and this method returns.
                    ' No later result files are read.
                    If IsNothing(set_data) Then
                        ' The message shows only the last segment of the project path, without its
                        ' extension, not the missing .ein name.
                        Nachricht_short_text_dBuv = "no file found : " & Path.GetFileNameWithoutExtension(spath)
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Exit Sub
                    Else
                        Nachricht_short_text_dBuv = "open file : " & spath & "\" & set_data(3)
                        Nachricht_full_text_dBuv = "open file : " & spath & "\" & set_data(3)
                        Nachricht_symbol_dBuv = 2
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    End If

                    Dim frequency_dBuV As Decimal() = Nothing
                    Dim max_level_dBuV As Decimal() = Nothing
                    Dim freq_of_max As Decimal() = Nothing
                    Dim avg_level_dBuV As Decimal() = Nothing
                    Dim min_level_dBuV As Decimal() = Nothing
                    Dim beschreibung_rohdaten_file_dBuV As String() = Nothing
                    Dim rohdaten_dBuV_string As String = ""
                    ' The result file is read in "fdd3" mode. This fills the frequency, max,
                    ' frequency-of-max, average and min arrays, plus the description lines and the
                    ' raw text.
                    RE_load_sim_results_Neu(spath & "\" & set_data(3), "fdd3", frequency_dBuV, _
                                            max_level_dBuV, freq_of_max, avg_level_dBuV, min_level_dBuV, _
                                            beschreibung_rohdaten_file_dBuV, rohdaten_dBuV_string, False)
                    ' These range seeds are not narrowed here; they go unchanged to the result
                    ' node builder.
                    Dim max_level_min As Decimal = 1000000000000000D
                    Dim max_level_max As Decimal = 0.000000000000001D
                    Dim freq_of_max_min As Decimal = 1000000000000000D
                    Dim freq_of_max_max As Decimal = 0.000000000000001D
                    Dim avg_level_min As Decimal = 1000000000000000D
                    Dim avg_level_max As Decimal = 0.000000000000001D
                    Dim min_level_min As Decimal = 1000000000000000D
                    Dim min_level_max As Decimal = 0.000000000000001D
                    Dim text_kopfdaten As String = "avg"
                    If beschreibung_rohdaten_file_dBuV(2) = "single shot settings for RE v3.0" Then
                        text_kopfdaten = "phase"
                    End If

                    erzeuge_einen_Knoten_Ergebnis_dBuV(set_data(1), "Name", "Settings noch hinzufügen", frequency_dBuV, _
                                                       max_level_dBuV, max_level_min, max_level_max, freq_of_max, _
                                                       freq_of_max_min, freq_of_max_max, avg_level_dBuV, avg_level_min, avg_level_max, _
                                                       min_level_dBuV, min_level_min, min_level_max, beschreibung_rohdaten_file_dBuV, _
                                                       text_kopfdaten)
                    Label1_dBuV.Text = "öffne fdd- Datei, ende"
                    ' This blocks the UI thread for 200 ms for each result file before the label
                    ' and progress bar are hidden.
                    System.Threading.Thread.Sleep(200)
                    ProgressBar1_dBuV.Visible = False
                    Label1_dBuV.Visible = False
                Next
        End Select
    End Sub
#End Region


    ''' <summary>
    ''' Writes one line per point, with the x and y1 values separated by a space. FileMode.Create
    ''' replaces an existing file, and FileShare.Read lets other readers open it during the write.
    ''' y1_data_Node must have at least as many elements as x_data_Node.
    ''' </summary>
    Sub save_time_signal_einfach_new(ByVal spath As String, ByVal Knoten As My_dBuV_Node)
        Dim fs As New System.IO.FileStream(spath, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        Dim sw As New IO.StreamWriter(fs)
        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        Label1_dBuV.Text = "save : " & spath
        ProgressBar1_dBuV.Minimum = 0
        ' The bar's maximum is the last index, so the value set in the loop ends exactly at the
        ' maximum.
        ProgressBar1_dBuV.Maximum = UBound(Knoten.x_data_Node)
        For Zeile = 0 To UBound(Knoten.x_data_Node)
            ' DoEvents lets the form repaint the progress bar during long writes, and it also lets
            ' other UI events run mid-write.
            My.Application.DoEvents()
            sw.WriteLine(Knoten.x_data_Node(Zeile) & " " & Knoten.y1_data_Node(Zeile))
            ProgressBar1_dBuV.Value = Zeile
        Next
        ' Closing the writer first flushes its buffered text into the stream before the stream
        ' itself is closed.
        sw.Close()
        fs.Close()
        sw.Dispose()
        fs.Dispose()
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False
    End Sub


#Region "Steuerung Datei öffnen Dialog"
    Private Sub open_File_ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles open_File_ToolStripButton1.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "VEL3 Project (*.3dm)|*.3dm"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The name is accepted when ".3dm" appears anywhere in it, not only at the end.
            If InStr(OpenFileDialog1.FileName, ".3dm") > 0 Then
                öffne_Projekt_file(OpenFileDialog1.FileName)
            End If
        End If
    End Sub


#End Region

#Region "txt Datei einlesen"

    ''' <summary>
    ''' The öffne_Datei flag is True only while öffne_Zeit_file runs. If that call throws, the reset
    ''' after it does not run and the flag stays True.
    ''' </summary>
    Private Sub öffne_Zeit_Daten_File_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles öffne_Zeit_Daten_File_ToolStripMenuItem.Click
        öffne_Datei = True
        öffne_Zeit_file()
        öffne_Datei = False
    End Sub


#End Region



    ''' <summary>
    ''' FormClosed runs after FormClosing, so the ini data is stored only once closing has gone
    ''' ahead.
    ''' </summary>
    Private Sub Container_dBuV_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Änderung v1.0007
        dBuV_speicher_ini_Daten_für_Folder_dbuV()
    End Sub

    Private Sub Container_dBuV_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is set on every FormClosing event, before the FormClosed handler stores the ini
        ' data.
        Form_dBuV_wird_geschlossen = True
    End Sub


End Class
