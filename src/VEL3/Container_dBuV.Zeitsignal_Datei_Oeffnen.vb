' Exports a frequency trace as a CSV table, shows the discrete-source panel, and imports
' time-signal files picked in a dialog as signal nodes. For each picked file, the import runs in a
' fixed order. oeffne_zeit_signal loads the file as an array of lines.
' ermittle_txt_Zeit_file_format turns those lines into a comma-separated field string.
' kann_Array_erzeugt_werden decides whether the import may go on. Then the file extension and the
' format name in field 0 pick the branch. Every branch calls erstelle_Zeit_Arrays_für_TreeNode and
' then erzeuge_einen_Knoten_Zeitsignal, once per node it creates. Status and errors go through the
' shared Nachricht_* fields into Meine_Nachricht_dBuV, which writes to Nachrichten_ListView_dBuV.
Imports System.IO

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one CSV row per frequency point of the given node: frequency, magnitude, then phase,
    ''' or 0 in place of the phase when the node is marked "avg". The header line is separated by
    ''' spaces, while the data rows are separated by commas.
    ''' </summary>
    Public Sub Freq_dBuV_MAG_Phase_file_erstellen(path As String, filename As String, SignalFrequenz_Array As My_dBuV_Node)
        Dim filename_with_path As String
        ' Path and name are joined as they stand, so path must already end with a directory
        ' separator. For example, "C:\data" plus "run1" gives "C:\datarun1.csv".
        filename_with_path = path & filename & ".csv"

        Dim i As Integer

        ' FileMode.Create replaces any existing file of that name. FileShare.Read lets other
        ' readers open the file while it is being written.
        Dim File_stream As New IO.FileStream(filename_with_path, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Dim File_IO As New StreamWriter(File_stream)

        File_IO.WriteLine("#    Hz  Mag Phase")

        Dim aktuelles_limit As Integer
        Dim Start_i As Integer = 0

        ' When the last x entry is not numeric, it is left out of the export. For example, if
        ' UBound is 100 and x_data_Node(100) is not numeric, Start_i becomes 1 and rows 0 to 99
        ' are written, 100 rows in all.
        aktuelles_limit = UBound(SignalFrequenz_Array.x_data_Node, 1)
        If IsNumeric(SignalFrequenz_Array.x_data_Node(aktuelles_limit)) Then
            Start_i = 0
        Else
            Start_i = 1
        End If

        ' The check compares the exact text "avg". In that case y2_data_Node is not read at all,
        ' and every phase cell is written as the literal 0.
        If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then

            For i = 0 To UBound(SignalFrequenz_Array.x_data_Node) - Start_i
                ' Each x value is multiplied by 1,000,000 before it is written. For example, a
                ' stored 1.5 is written as 1500000, while y1 is written unchanged.
                File_IO.WriteLine(SignalFrequenz_Array.x_data_Node(i) * (1000000.0) & "," & SignalFrequenz_Array.y1_data_Node(i) & "," & "0")
            Next
        Else
            For i = 0 To UBound(SignalFrequenz_Array.x_data_Node) - Start_i
                ' In this branch y2_data_Node is indexed with the same i as x_data_Node and
                ' y1_data_Node. It therefore needs at least as many entries as the rows being
                ' written.
                File_IO.WriteLine(SignalFrequenz_Array.x_data_Node(i) * (1000000.0) & "," & SignalFrequenz_Array.y1_data_Node(i) & "," & SignalFrequenz_Array.y2_data_Node(i))
            Next
        End If

        ' The writer is closed before its underlying stream, so buffered rows are flushed to the
        ' file before the stream goes away.
        File_IO.Close()
        File_stream.Close()
        File_IO.Dispose()
        File_stream.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the source panel so it fills the form, and empties the message list.
    ''' </summary>
    Private Sub diskrete_Quellen_paralell_ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles diskrete_Quellen_paralell_ToolStripMenuItem1.Click
        Me.f_Source_for_TD_simulation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.f_Source_for_TD_simulation.Visible = True
        Me.Nachrichten_ListView_dBuV.Items.Clear()
    End Sub

    ''' <summary>
    ''' Asks the user for one or more time-signal files and turns each readable file into one or
    ''' more signal nodes. The first file whose format cannot be determined, or which holds
    ''' frequency data, or which fails the memory check, ends the whole method. Later files in the
    ''' selection are then not processed. An unreadable or empty file is only reported, and the next
    ''' file is tried.
    ''' </summary>
    Public Sub öffne_Zeit_file()
        Dim Formatstring As String
        Dim files_aktuelles_limit As Integer
        Dim value_signal_array As Object
        Dim time_file_array As Array

        Dim lese_bis_Index As Integer

        Dim Datei_Format As Integer
        Dim lese_ab_Index As Integer
        Dim data_spalte As Integer
        Dim Daten_Trenn_Zeichen As Integer

        Dim X_sample_rate As Decimal
        Dim Y_sample_rate As Decimal
        Dim X_sample_rate_Knoten As Decimal
        Dim Y_sample_rate_Knoten As Decimal

        Dim Time_X_paralell() As Decimal
        Dim Time_Y_paralell() As Decimal

        ' The first filter entry combines all four extensions, and FilterIndex 1 preselects it.
        ' RestoreDirectory puts the working directory back after the dialog closes.
        OpenFileDialog1.FileName = ""                            ' Default file name
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "time files|*.out;*.tdd;*.txt;*.csv|" &
                                 "out files (*.out)|*.out|" &
                                 "tdd files (*.tdd*)|*.tdd*|" &
                                 "text files (*.txt*)|*.txt*|" &
                                 "Tektronixs csv files (*.csv*)|*.csv*"

        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            If OpenFileDialog1.FileName <> "" Then

                ' The loop index runs over OpenFileDialog1.FileNames. Every later lookup in the
                ' loop uses this same index, so messages and nodes refer to the file being
                ' processed.
                For files_aktuelles_limit = 0 To OpenFileDialog1.FileNames.Length - 1
                    Dim file_name As String = System.IO.Path.GetFileName(OpenFileDialog1.FileNames(files_aktuelles_limit))

                    ' The file size is converted to GiB (bytes / 1024^3) and rounded to three
                    ' places. For example, a 600 MiB file gives 0.586, which is at least 0.5, so
                    ' the long-operation notice is shown instead of the plain one. Both notices
                    ' use symbol 2.
                    If Math.Round(My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileNames(files_aktuelles_limit)).Length / (1024 ^ 3), 3) >= 0.5 Then
                        Nachricht_short_text_dBuv = "open file : " & file_name & " filesize > 0.5GB perform a long operation..."
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 2
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Else
                        Nachricht_short_text_dBuv = "open file : " & file_name
                        Nachricht_full_text_dBuv = "open file : " & file_name
                        Nachricht_symbol_dBuv = 2 'Info
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    End If

                    ' The wait cursor is shown only while oeffne_zeit_signal reads the file.
                    Me.Cursor = Cursors.WaitCursor
                    time_file_array = oeffne_zeit_signal(OpenFileDialog1.FileNames(files_aktuelles_limit))
                    Me.Cursor = Cursors.Default

                    If time_file_array Is Nothing OrElse time_file_array.Length = 0 Then
                        ' An unreadable or empty file is only reported, as info. The loop goes on with the
                        ' next selected file.
                        Nachricht_short_text_dBuv = " can´t read, file in use : " & OpenFileDialog1.FileNames(files_aktuelles_limit)
                        Nachricht_full_text_dBuv = " daten konnten nicht gelesen werden ! Datei in Benutzung !" & OpenFileDialog1.FileNames(files_aktuelles_limit)
                        Nachricht_symbol_dBuv = 2
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Else
                        ' The returned string is split on commas further down. A Nothing result
                        ' and the special frequency-signal text are handled before that split
                        ' happens.
                        Formatstring = ermittle_txt_Zeit_file_format(time_file_array)

                        If IsNothing(Formatstring) = True Then
                            Nachricht_short_text_dBuv = "can´t read file : " & OpenFileDialog1.FileNames(files_aktuelles_limit)
                            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                            Nachricht_symbol_dBuv = 5 'Error
                            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                            Exit Sub
                        ElseIf Formatstring = "error, lese ein frequenz signal" Then
                            ' A file recognised as frequency data is reported as an error. Exit
                            ' Sub also drops any files still waiting in the selection.
                            Nachricht_short_text_dBuv = "can´t read file, frequency data detect in file : " & OpenFileDialog1.FileNames(files_aktuelles_limit)
                            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                            Nachricht_symbol_dBuv = 5 'Error
                            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                            Exit Sub
                        Else
                            ' Fields used below: 0 is the format name, 1 the first data line, 2 the
                            ' separator character code, 3 the last data line (read by nurData_txt
                            ' and LeCroy only), 4 the step flag, 5 the column count, 9 the step
                            ' positions.
                            value_signal_array = Split(Formatstring, ",")

                            ' These defaults are set again for every file before any branch uses
                            ' them. The two X values start at 1E21, the two Y values at 1E-21, and
                            ' both time arrays start as Nothing.
                            Datei_Format = 0
                            lese_ab_Index = value_signal_array(1)
                            lese_bis_Index = UBound(time_file_array, 1)
                            Daten_Trenn_Zeichen = value_signal_array(2)
                            X_sample_rate = 1 * 10 ^ 21
                            Y_sample_rate = 1 * 10 ^ -21
                            X_sample_rate_Knoten = 1 * 10 ^ 21
                            Y_sample_rate_Knoten = 1 * 10 ^ -21
                            Time_X_paralell = Nothing
                            Time_Y_paralell = Nothing

                            ' Column 1 is the default data column. The per-column loops below
                            ' overwrite it, but the single-node branches keep using 1.
                            data_spalte = 1
                            ' A True result is treated as not enough memory for the line range
                            ' from lese_ab_Index to lese_bis_Index. The import stops with an
                            ' error.
                            If kann_Array_erzeugt_werden(lese_bis_Index, lese_ab_Index) Then
                                Nachricht_short_text_dBuv = "can´t read file, memory full" & OpenFileDialog1.FileNames(files_aktuelles_limit)
                                Nachricht_full_text_dBuv = " daten konnten nicht gelesen werden ! speicher voll !" & OpenFileDialog1.FileNames(files_aktuelles_limit)
                                Nachricht_symbol_dBuv = 5 'Error
                                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                                Exit Sub
                            End If

                            ' The extension is lower-cased before the comparison, so ".CSV" and
                            ' ".csv" take the same branch. Inside each case, the format name in
                            ' field 0 picks the handling.
                            Select Case System.IO.Path.GetExtension(OpenFileDialog1.FileNames(files_aktuelles_limit)).ToLower
                                Case ".out"

                                Case ".tdd"
                                    '   zeitsignal file laden
                                    Datei_Format = 0
                                    ' A .tdd file gives exactly one node. It is read from the
                                    ' first data line in field 1 to the last line of the file,
                                    ' with the separator from field 2 and an empty name suffix.
                                    lese_ab_Index = value_signal_array(1)
                                    lese_bis_Index = UBound(time_file_array, 1)
                                    Daten_Trenn_Zeichen = value_signal_array(2)
                                    erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                      lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                      X_sample_rate, Y_sample_rate,
                                                                      data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                    erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                                    Time_X_paralell, Time_Y_paralell,
                                                                    X_sample_rate, Y_sample_rate, "",
                                                                    X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                Case ".csv"
                                    ' InStr accepts any format name that contains "DPO", so a
                                    ' match does not have to be exact. The other csv checks
                                    ' compare the whole name. These checks are separate If blocks,
                                    ' not ElseIf, so each name is tested on its own.
                                    If InStr(value_signal_array(0), "DPO") Then
                                        Datei_Format = 0
                                        lese_ab_Index = value_signal_array(1)
                                        lese_bis_Index = UBound(time_file_array, 1)
                                        Daten_Trenn_Zeichen = value_signal_array(2)
                                        erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                          lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                          X_sample_rate, Y_sample_rate,
                                                                          data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                        erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                           Time_X_paralell, Time_Y_paralell,
                                                           X_sample_rate, Y_sample_rate, "",
                                                           X_sample_rate_Knoten, Y_sample_rate_Knoten)
                                    End If

                                    ' Of the branches in this method, only this one passes
                                    ' Datei_Format 1 to erstelle_Zeit_Arrays_für_TreeNode.
                                    ' Otherwise it reads the same range as the DPO branch.
                                    If value_signal_array(0) = "Tektronix Scope" Then
                                        Datei_Format = 1
                                        lese_ab_Index = value_signal_array(1)
                                        lese_bis_Index = UBound(time_file_array, 1)
                                        Daten_Trenn_Zeichen = value_signal_array(2)
                                        erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                          lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                          X_sample_rate, Y_sample_rate,
                                                                          data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                        erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                                        Time_X_paralell, Time_Y_paralell,
                                                                        X_sample_rate, Y_sample_rate, "",
                                                                        X_sample_rate_Knoten, Y_sample_rate_Knoten)
                                    End If

                                    ' LeCroy csv file
                                    If value_signal_array(0) = "LeCroy" Then
                                        ' In a .csv file, LeCroy data is read to the last line of
                                        ' the file. The .txt LeCroy branch further down stops at
                                        ' field 3 instead.
                                        Datei_Format = 0
                                        lese_ab_Index = value_signal_array(1)
                                        lese_bis_Index = UBound(time_file_array, 1)
                                        Daten_Trenn_Zeichen = value_signal_array(2)
                                        erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                          lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                          X_sample_rate, Y_sample_rate,
                                                                          data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                        erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                           Time_X_paralell, Time_Y_paralell,
                                                           X_sample_rate, Y_sample_rate, "",
                                                           X_sample_rate_Knoten, Y_sample_rate_Knoten)
                                    End If

                                    ' Creates one node per data column, from 1 up to the column
                                    ' count in field 5. Each pass reads the same line range but a
                                    ' different data_spalte.
                                    If value_signal_array(0) = "nurData_txt" Then ' cvs
                                        Datei_Format = 0
                                        lese_ab_Index = value_signal_array(1)
                                        lese_bis_Index = value_signal_array(3)
                                        Daten_Trenn_Zeichen = value_signal_array(2)

                                        Dim y_axes_names As Object
                                        Dim y_axes_names_selected As String

                                        For data_spalte = 1 To value_signal_array(5)
                                            y_axes_names_selected = "_Data_" & data_spalte.ToString
                                            ' The first line of the file is split with the
                                            ' separator character from field 2, such as Chr(44)
                                            ' for a comma. This gives the candidate column titles.
                                            y_axes_names = Split(time_file_array(0), Chr(Daten_Trenn_Zeichen))

                                            ' Column titles from the first line are used only when
                                            ' its first item is not numeric, so the line is a
                                            ' header. The line must also have exactly field 5 + 1
                                            ' items. For example, a header "time,U1,U2" with field
                                            ' 5 = 2 splits into 3 items with UBound 2, so the
                                            ' nodes get "_U1" and "_U2". A numeric first line
                                            ' gives "_Data_1" and "_Data_2" instead.
                                            If Not IsNumeric(y_axes_names(0)) Then

                                                If CInt(value_signal_array(5)) = UBound(y_axes_names, 1) Then

                                                    y_axes_names_selected = "_" & y_axes_names(data_spalte)

                                                Else
                                                    y_axes_names_selected = "_Data_" & data_spalte.ToString

                                                End If

                                            Else
                                                y_axes_names_selected = "_Data_" & data_spalte.ToString

                                            End If

                                            ' The array builder and the node creator are always
                                            ' called as a pair inside one pass. Every column
                                            ' becomes its own node, and the suffix chosen above
                                            ' tells the nodes apart.
                                            erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                              lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                              X_sample_rate, Y_sample_rate,
                                                                              data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                            erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                                            Time_X_paralell, Time_Y_paralell,
                                                                            X_sample_rate, Y_sample_rate, y_axes_names_selected,
                                                                            X_sample_rate_Knoten, Y_sample_rate_Knoten)
                                        Next
                                    End If
                                Case ".txt"
                                    ' ; LTSpice_V_time
                                    Dim cut_LTspice() As String = {" ", vbTab}
                                    Dim cut_time_LTspice As Object
                                    Dim cut_y_axes_names_selected As String

                                    ' This branch handles a single LTSpice run without parameter
                                    ' steps. The first line is split on spaces and tabs, and empty
                                    ' pieces are dropped. Item 0 of that split is skipped, and the
                                    ' following items become the column names.
                                    If value_signal_array(0) = "LTSpice" And value_signal_array(4) = "no_param_Step" Then
                                        cut_time_LTspice = time_file_array(0).Split(cut_LTspice, StringSplitOptions.RemoveEmptyEntries)

                                        ' lese ein zeitsignal
                                        Datei_Format = 0
                                        lese_ab_Index = value_signal_array(1)
                                        lese_bis_Index = UBound(time_file_array, 1)

                                        ' A first line that contains "Freq." is reported as
                                        ' frequency data. That ends the import, including any
                                        ' files still waiting in the selection.
                                        If InStr(time_file_array(0), "Freq.") Then
                                            Nachricht_short_text_dBuv = "can´t read file, frequency data detect in file : " & OpenFileDialog1.FileNames(files_aktuelles_limit)
                                            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                                            Nachricht_symbol_dBuv = 5 'Error
                                            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                                            Exit Sub
                                        End If

                                        Daten_Trenn_Zeichen = value_signal_array(2)
                                        Daten_Trenn_Zeichen = value_signal_array(2)

                                        ' Columns 1 to field 5 minus 1 are read. Each name is
                                        ' cut_time_LTspice(data_spalte) with "(" turned into "_",
                                        ' ")" removed, and "_" put in front. For example, "V(out)"
                                        ' becomes "_V_out".
                                        For data_spalte = 1 To CInt(value_signal_array(5)) - 1
                                            cut_y_axes_names_selected = cut_time_LTspice(data_spalte)
                                            cut_y_axes_names_selected = Replace(cut_y_axes_names_selected, "(", "_")
                                            cut_y_axes_names_selected = Replace(cut_y_axes_names_selected, ")", "")
                                            cut_y_axes_names_selected = "_" & cut_y_axes_names_selected

                                            erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                              lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                              X_sample_rate, Y_sample_rate,
                                                                              data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                            erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                           Time_X_paralell, Time_Y_paralell,
                                                           X_sample_rate, Y_sample_rate, cut_y_axes_names_selected,
                                                           X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                        Next


                                    End If

                                    'zeitsignal parameter
                                    If value_signal_array(0) = "LT_param_Step" Then
                                        Dim cut_param_line As String()
                                        Dim cut_param_item As Integer

                                        ' The step positions in field 9 are separated by single
                                        ' spaces. In this branch Datei_Format is still the default
                                        ' 0, and data_spalte is still 1.
                                        Dim cut_params_positionen As Object = Split(value_signal_array(9), " ")
                                        Dim cut_params_name As String

                                        ' Each step spans the rows between two positions from
                                        ' field 9, so field 9 needs at least as many entries as
                                        ' field 5. Example: positions "0 1002 2004" with field 5 =
                                        ' 3 give two steps, with lese_ab_Index 1 and 1003 and
                                        ' lese_bis_Index 1001 and 2003.
                                        For cut_params_i As Integer = 0 To CInt(value_signal_array(5)) - 2
                                            lese_ab_Index = CInt(cut_params_positionen(cut_params_i)) + 1
                                            lese_bis_Index = CInt(cut_params_positionen(cut_params_i + 1)) - 1

                                            ' The step's title line is the line just before
                                            ' lese_ab_Index, which is the position line itself. It
                                            ' is split on single spaces, and the name is built
                                            ' from item 2 onward.
                                            cut_param_line = Split(time_file_array(lese_ab_Index - 1), " ")
                                            cut_params_name = ""
                                            ' Each item has "=" turned into "_", and after each
                                            ' item "." is replaced in the joined text. The cleanup
                                            ' that follows then turns "(", ":" and "/" into "_"
                                            ' and removes ")". For example, items "R1=1k",
                                            ' "(Run:", "1/3)" become "R1_1k_Run_1_3".
                                            For cut_param_item = 2 To UBound(cut_param_line)
                                                cut_params_name = cut_params_name & Replace(cut_param_line(cut_param_item), "=", "_")
                                                cut_params_name = Replace(cut_params_name, ".", "_")
                                            Next
                                            cut_params_name = Replace(cut_params_name, "(", "_")
                                            cut_params_name = Replace(cut_params_name, ":", "_")
                                            cut_params_name = Replace(cut_params_name, "/", "_")
                                            cut_params_name = Replace(cut_params_name, ")", "")
                                            ' The step data is always split on character code 9,
                                            ' the tab. This replaces the separator from field 2
                                            ' for every step.
                                            Daten_Trenn_Zeichen = 9


                                            ' Each step becomes its own node, named after the step
                                            ' title built above. Only the line range changes from
                                            ' one step to the next.
                                            erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                              lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                              X_sample_rate, Y_sample_rate,
                                                                              data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                            erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit), Time_X_paralell, Time_Y_paralell, X_sample_rate, Y_sample_rate, cut_params_name, X_sample_rate_Knoten, Y_sample_rate_Knoten)
                                        Next
                                    End If

                                    ' Unlike the csv variant of nurData_txt, a .txt file of this
                                    ' format gives only one node. It reads column 1 from field 1
                                    ' to field 3, with an empty name suffix.
                                    If value_signal_array(0) = "nurData_txt" Then
                                        ' cvs
                                        Datei_Format = 0
                                        lese_ab_Index = value_signal_array(1)
                                        lese_bis_Index = value_signal_array(3)
                                        Daten_Trenn_Zeichen = value_signal_array(2)

                                        erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                          lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                          X_sample_rate, Y_sample_rate,
                                                                          data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                        erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                     Time_X_paralell, Time_Y_paralell,
                                                     X_sample_rate, Y_sample_rate, "",
                                                     X_sample_rate_Knoten, Y_sample_rate_Knoten)
                                    End If

                                    ' A LeCroy .txt file is read from field 1 to field 3 with the
                                    ' separator from field 2, and gives one node with an empty
                                    ' name suffix.
                                    If value_signal_array(0) = "LeCroy" Then
                                        ' cvs
                                        Datei_Format = 0
                                        lese_ab_Index = value_signal_array(1)
                                        lese_bis_Index = value_signal_array(3)
                                        Daten_Trenn_Zeichen = value_signal_array(2)

                                        erstelle_Zeit_Arrays_für_TreeNode(Datei_Format, time_file_array, lese_ab_Index,
                                                                          lese_bis_Index, Daten_Trenn_Zeichen, Time_X_paralell, Time_Y_paralell,
                                                                          X_sample_rate, Y_sample_rate,
                                                                          data_spalte, X_sample_rate_Knoten, Y_sample_rate_Knoten)

                                        erzeuge_einen_Knoten_Zeitsignal(OpenFileDialog1.FileNames(files_aktuelles_limit),
                                                                            Time_X_paralell, Time_Y_paralell,
                                                                            X_sample_rate, Y_sample_rate, "",
                                                                            X_sample_rate_Knoten, Y_sample_rate_Knoten)
                                    End If

                            End Select
                        End If
                    End If
                Next
                ' The garbage collector is forced to run once, after all selected files have been
                ' handled. This point is reached only when no Exit Sub ended the loop earlier.
                GC.Collect() 'zu sehen im taskmgr
            End If
        End If
    End Sub

End Class
