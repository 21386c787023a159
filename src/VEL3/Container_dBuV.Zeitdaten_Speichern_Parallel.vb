' Saves selected time signals from the tree to text files, and runs the slow algorithm on several
' signals at once through an external solver process. Both save handlers share one pattern: count
' the selected child nodes of the tree's root, warn on none, ask for one file name for a single
' node, or ask for a folder for several. The compact writer drops samples whose times repeat at
' eight-digit precision and reduces runs of equal levels to their end points. For the parallel
' run, settings go to Set.ini and each signal to its own input file, then every process starts
' before any is awaited.
Imports System.IO

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A node counts as selected only when its background equals the selection colour; only direct
    ''' children of the first root node are examined.
    ''' </summary>
    Private Sub Speicher_Zeit_Daten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Speicher_Zeit_Daten.Click
        Dim i As Integer, Node As My_dBuV_Node
        Dim Node_Ptr(0) As My_dBuV_Node
        Dim Anzahl_Nodes As Integer = 0
        'erst mal die anzahl der  selektierten elemente zu zählen
        For Each Node In TreeView_dBuV.Nodes(0).Nodes
            If (Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV) Then
                Anzahl_Nodes += 1
            End If
        Next
        'keine vorhanden
        If (Anzahl_Nodes = 0) Then
            Nachrichten_ListView_dBuV.Items.Clear()
            Nachricht_short_text_dBuv = "no time signal selected.."
            Nachricht_full_text_dBuv = "no time signal selected.."
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Exit Sub

        End If
        'nur eine vorhanden
        If (Anzahl_Nodes = 1) Then
            For Each Node In TreeView_dBuV.Nodes(0).Nodes
                If (Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV) Then
                    Node_Ptr(UBound(Node_Ptr)) = Node
                    Exit For
                End If
            Next
            dBuV_SaveFileDialog.FileName = Node_Ptr(0).Text
            dBuV_SaveFileDialog.Filter = "time files (*.txt)|*.txt"
            dBuV_SaveFileDialog.RestoreDirectory = True
            If (dBuV_SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                save_time_signal_einfach_new(dBuV_SaveFileDialog.FileName, Node_Ptr(0))
                Node_Ptr(0).Text = nur_FileName_ohne_Extension(IO.Path.GetFileName(dBuV_SaveFileDialog.FileName))
                Nachricht_short_text_dBuv = "save end, " & nur_FileName_ohne_Extension(IO.Path.GetFileName(dBuV_SaveFileDialog.FileName))
                Nachricht_full_text_dBuv = "save end, " & nur_FileName_ohne_Extension(IO.Path.GetFileName(dBuV_SaveFileDialog.FileName))
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            End If
            Exit Sub
        End If


        ' Each hit fills the last slot and then grows the array by one, so the array always ends
        ' in one empty slot. For example, three selected nodes give indices 0 to 3 with slot 3
        ' empty, which is why the save loop stops at UBound - 1.
        For Each Node In TreeView_dBuV.Nodes(0).Nodes
            If (Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV) Then
                Node_Ptr(UBound(Node_Ptr)) = Node
                ReDim Preserve Node_Ptr(UBound(Node_Ptr) + 1)
            End If
        Next

        Dim foldername As String = ""
        If (FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            For i = 0 To UBound(Node_Ptr) - 1
                ' Every file goes into the chosen folder as node text plus "_VEL3.txt", and an
                ' existing file of that name is overwritten.
                foldername = FolderBrowserDialog1.SelectedPath & "\" & Node_Ptr(i).Text & "_VEL3.txt"
                save_time_signal_einfach_new(foldername, Node_Ptr(i))
                Nachricht_short_text_dBuv = "save end, " & foldername
                Nachricht_full_text_dBuv = "save end, " & foldername
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Next

        End If
    End Sub

    ''' <summary>
    ''' Same selection flow as the full save, but writes through save_time_signal_small_Format.
    ''' </summary>
    Private Sub Speicher_Zeit_Daten_small_Format_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Speicher_Zeit_Daten_small_Format.Click
        Dim i As Integer, Node As My_dBuV_Node
        Dim Node_Ptr(0) As My_dBuV_Node
        Dim Anzahl_Nodes As Integer = 0
        'erst mal die anzahl der  selektierten elemente zu zählen
        For Each Node In TreeView_dBuV.Nodes(0).Nodes
            If (Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV) Then
                Anzahl_Nodes += 1
            End If
        Next
        'keine vorhanden
        If (Anzahl_Nodes = 0) Then
            Nachrichten_ListView_dBuV.Items.Clear()
            Nachricht_short_text_dBuv = "no time signal selected.."
            Nachricht_full_text_dBuv = "no time signal selected.."
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            Nachricht_short_text_dBuv = "no time signal selected.."
            Nachricht_full_text_dBuv = "no time signal selected.."
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub

        End If
        'nur eine vorhanden
        If (Anzahl_Nodes = 1) Then
            For Each Node In TreeView_dBuV.Nodes(0).Nodes
                If (Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV) Then
                    Node_Ptr(UBound(Node_Ptr)) = Node
                    Exit For
                End If
            Next
            dBuV_SaveFileDialog.FileName = Node_Ptr(0).Text
            dBuV_SaveFileDialog.Filter = "time files (*.txt)|*.txt"
            dBuV_SaveFileDialog.RestoreDirectory = True
            If (dBuV_SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                save_time_signal_small_Format(dBuV_SaveFileDialog.FileName, Node_Ptr(0))
                Node_Ptr(0).Text = nur_FileName_ohne_Extension(IO.Path.GetFileName(dBuV_SaveFileDialog.FileName))
                Nachricht_short_text_dBuv = "save end, " & nur_FileName_ohne_Extension(IO.Path.GetFileName(dBuV_SaveFileDialog.FileName))
                Nachricht_full_text_dBuv = "save end, " & nur_FileName_ohne_Extension(IO.Path.GetFileName(dBuV_SaveFileDialog.FileName))
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            End If
            Exit Sub
        End If


        For Each Node In TreeView_dBuV.Nodes(0).Nodes
            If (Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV) Then
                Node_Ptr(UBound(Node_Ptr)) = Node
                ReDim Preserve Node_Ptr(UBound(Node_Ptr) + 1)
            End If
        Next

        Dim foldername As String = ""
        If (FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ' The slot at UBound is the empty one left by the collecting loop, so it is not saved.
            For i = 0 To UBound(Node_Ptr) - 1
                foldername = FolderBrowserDialog1.SelectedPath & "\" & Node_Ptr(i).Text & "_VEL3.txt"
                save_time_signal_small_Format(foldername, Node_Ptr(i))
                Nachricht_short_text_dBuv = "save end, " & nur_FileName_ohne_Extension(IO.Path.GetFileName(foldername))
                Nachricht_full_text_dBuv = "save end, " & nur_FileName_ohne_Extension(IO.Path.GetFileName(foldername))
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Next

        End If
    End Sub
    ''' <summary>
    ''' Writes one "time level" line per kept sample. The file is created or truncated, and other
    ''' readers may open it while it is written.
    ''' </summary>
    Public Sub save_time_signal_small_Format(ByVal spath As String, ByVal Knoten As My_dBuV_Node)
        Dim fstr As FileStream = New FileStream(spath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim swrite As StreamWriter = New StreamWriter(fstr)
        Try

        Dim i As Integer
        Dim x_string As String = ""
        Dim y_string As String = ""
        Dim x_string_old As String = ""
        Dim y_string_old As String = ""
        Dim xn As Double
        Dim yn As Double
        Dim Sammlung_time(0) As String
        Dim Sammlung_pegel(0) As String
        Dim Start_gleicher_Pegel As Integer

        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        Label1_dBuV.Text = "save : " & spath
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(Knoten.x_data_Node)

        For i = 0 To UBound(Knoten.x_data_Node)

            ' Lets the window repaint and the progress bar update during long signals.
            My.Application.DoEvents()


            xn = Knoten.x_data_Node(i)
            ' Times are first compared in a fixed eight-decimal scientific form, so samples that
            ' differ only beyond that precision count as duplicates. For example, 1.000000001E-3
            ' and 1.000000004E-3 both give "1.00000000E-3", and the second is dropped.
            x_string = xn.ToString("0.00000000E+0", System.Globalization.CultureInfo.InvariantCulture)
            yn = Knoten.y1_data_Node(i)
            y_string = yn.ToString("0.00000000E+0", System.Globalization.CultureInfo.InvariantCulture)

            ' x_string_old keeps the fixed-format text, so the comparison is never made against
            ' the shorter reformatted string stored below.
            If (x_string_old <> x_string) Then 'nur die Zeiten versschieden sind, werden auch abgespeichert
                x_string_old = x_string
                xn = Knoten.x_data_Node(i)
                ' Stored values use "0.########E+0", which drops trailing zeros, so 2.5E-3 is
                ' written as "2.5E-3" and not as "2.50000000E-3".
                x_string = xn.ToString("0.########E+0", System.Globalization.CultureInfo.InvariantCulture)
                yn = Knoten.y1_data_Node(i)
                y_string = yn.ToString("0.########E+0", System.Globalization.CultureInfo.InvariantCulture)

                Sammlung_time(UBound(Sammlung_time)) = x_string
                ' Indexed by the time array's bound, which equals the level array's bound because
                ' both grow together.
                Sammlung_pegel(UBound(Sammlung_time)) = y_string
                ReDim Preserve Sammlung_time(UBound(Sammlung_time) + 1)
                ReDim Preserve Sammlung_pegel(UBound(Sammlung_pegel) + 1)
            End If
            ProgressBar1_dBuV.Value = i
        Next

        'jetzt  alle gleichen pegel entfernen
        For i = 0 To UBound(Sammlung_pegel) - 1
            Start_gleicher_Pegel = -1
            ' Stops once i + 1 would fall outside the time array.
            If Not (Sammlung_time.Length > i + 1) Then
                Exit For
            End If
            ' For levels A, A, A, B the While advances i from 0 to 2 and records the start as 0.
            ' The loop then writes time0 A and time2 A, and B follows on the next pass, so a flat
            ' stretch keeps only its first and last points.
            While (Sammlung_pegel(i) = Sammlung_pegel(i + 1))
                ' Leaves the run before i + 1 could reach the last slot.
                If Sammlung_pegel.Length <= i + 2 Then
                    Exit While
                End If
                If (Start_gleicher_Pegel = -1) Then
                    Start_gleicher_Pegel = i
                End If
                i += 1
            End While
            If (Start_gleicher_Pegel <> -1) Then
                swrite.WriteLine(Sammlung_time(Start_gleicher_Pegel) & " " & Sammlung_pegel(Start_gleicher_Pegel))
            End If
            swrite.WriteLine(Sammlung_time(i) & " " & Sammlung_pegel(i))
        Next


        ' Writes the final slot only when it holds text; each append above leaves that slot empty.
        If Not String.IsNullOrEmpty(Sammlung_time(UBound(Sammlung_time))) Then
            swrite.WriteLine(Sammlung_time(UBound(Sammlung_time)) & " " & Sammlung_pegel(UBound(Sammlung_time)))
        End If

        Finally
        swrite.Close()
        fstr.Close()
        swrite.Dispose()
        fstr.Dispose()
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' The window-limit value can be edited only while its checkbox is ticked.
    ''' </summary>
    Private Sub dBuV_max_Fenster_der_BW_Begrenzung_CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.CheckedChanged
        If dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked Then
            dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Enabled = True
        Else
            dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Writes the settings file read by the parallel solver: a title line, the scan table framed by
    ''' marker lines, then pairs of lines, each a setting name followed by its value.
    ''' </summary>
    Public Sub save_settings_for_parallel_calc(ByVal spath As String)

        Dim fstr As FileStream = New FileStream(spath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim swrite As StreamWriter = New StreamWriter(fstr)
        swrite.WriteLine("Settings for Parallel")
        swrite.WriteLine("Start scan table ####################################################")
        Dim x As Integer, y As Integer
        Dim tline As String = ""
        'als erstes speichern wir die Daten aus der scan table
        For x = 0 To UBound(Daten_Simulation_Array)
            tline = ""
            For y = 0 To UBound(Daten_Simulation_Array, 2)
                If y > 0 Then tline = tline & vbTab
                tline = tline & Daten_Simulation_Array(x, y)
            Next
            swrite.WriteLine(tline)
        Next
        swrite.WriteLine("Ende scan table ####################################################")


        swrite.WriteLine("dBuV_over_Sampling_slow_Algo_ComboBox1")
        swrite.WriteLine(dBuV_over_Sampling_slow_Algo_ComboBox1.Text)
        swrite.WriteLine("dBuV_max_Fenster_der_BW_Begrenzung_CheckBox_Box")
        ' CheckState is written as its integer value: 0 unchecked, 1 checked, 2 indeterminate.
        swrite.WriteLine(CInt(dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.CheckState))
        swrite.WriteLine("dBuV_max_Fenster_der_BW_Begrenzung_TextBox")
        swrite.WriteLine(dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text)
        swrite.WriteLine("qp_slow_CheckBox")
        swrite.WriteLine(CInt(qp_slow_CheckBox.CheckState))
        swrite.WriteLine("Transducer_off_RadioButton")
        ' Radio button states are written as the text True or False.
        swrite.WriteLine(Transducer_off_RadioButton.Checked)
        swrite.WriteLine("Transducer_const_RadioButton")
        swrite.WriteLine(Transducer_const_RadioButton.Checked)
        swrite.WriteLine("Transduce_const_Wert_TextBox")
        swrite.WriteLine(Transduce_const_Wert_TextBox.Text)
        swrite.WriteLine("Transducer_file_RadioButton")
        swrite.WriteLine(Transducer_file_RadioButton.Checked)
        swrite.WriteLine("Transducer_FileName_TextBox")
        swrite.WriteLine(Transducer_FileName_TextBox.Text)
        swrite.WriteLine("Transducer_FilePfad_Label")
        swrite.WriteLine(Transducer_FilePfad_Label.Text)


        swrite.Close()
        fstr.Close()
        swrite.Dispose()
        fstr.Dispose()


    End Sub
    ''' <summary>
    ''' Writes one signal for the solver: a title line, then the node's Text, Name and Tag on
    ''' separate lines, then one "x y" line per sample.
    ''' </summary>
    Public Sub save_time_data_for_parallel_calc(ByVal spath As String, ByVal n As My_dBuV_Node)
        Nachricht_short_text_dBuv = "prepare time data for : " & n.Text
        Nachricht_full_text_dBuv = "prepare time data for : " & n.Text
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


        Dim fstr As FileStream = New FileStream(spath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim swrite As StreamWriter = New StreamWriter(fstr)
        Dim i As Integer

        swrite.WriteLine("time data for " & n.Text)

        swrite.WriteLine(n.Text)
        swrite.WriteLine(n.Name)
        swrite.WriteLine(n.Tag)
        ' The level array must have at least as many entries as the time array. The numbers are
        ' joined with &, so they are converted using the current culture and not the invariant
        ' one.
        For i = 0 To UBound(n.x_data_Node)
            swrite.WriteLine(n.x_data_Node(i) & " " & n.y1_data_Node(i))
        Next
        swrite.Close()
        fstr.Close()
        swrite.Dispose()
        fstr.Dispose()


    End Sub

    ''' <summary>
    ''' Slow algorithm in parallel: writes the settings and every signal, runs one
    ''' Solver\EMC_receiver.exe per signal, waits for all of them and reads each .fdd back as a
    ''' result node.
    ''' </summary>
    Public Sub slow_Algo_Parallel(n_colect() As My_dBuV_Node, ByRef Parameters_saver() As String, ByRef local_ParametersS() As String)

        ' The solver is expected in a Solver subfolder next to the application's executable.
        Dim EMC_receiver_exe As String = Application.StartupPath & "\" & "Solver\EMC_receiver.exe"
        ' All exchange files go into one folder under the user's temp path; CreateDirectory does
        ' nothing if the folder already exists.
        Dim Arbeits_Pfad As String = IO.Path.Combine(IO.Path.GetTempPath(), "VEL3_parallel")
        IO.Directory.CreateDirectory(Arbeits_Pfad)

        ' Commits any pending cell edit and locks the grid until all results are read back, at the
        ' end of this method.
        DataGridView1.EndEdit()
        DataGridView1.Enabled = False

        uebernehme_Daten()
        schreibe_Daten_nach_Array()
        suche_FFT_Fenster_auto()

        ' The preparation calls above run first, and only then is the shared settings file written
        ' once for every process.
        Dim input_param_file As String = IO.Path.Combine(Arbeits_Pfad, "Set.ini")
        save_settings_for_parallel_calc(input_param_file)

        Dim input_file(UBound(n_colect)) As String
        Dim output_file(UBound(n_colect)) As String
        Dim myp(UBound(n_colect)) As Process
        Dim index1 As Integer

        For index1 = 0 To UBound(n_colect)
            ' The index prefix keeps file names apart when two signals share the same text. For
            ' example, two nodes named "sig" become 0_sig.txt and 1_sig.txt, with results
            ' 0_sig.fdd and 1_sig.fdd.
            input_file(index1) = IO.Path.Combine(Arbeits_Pfad, index1 & "_" & n_colect(index1).Text & ".txt")
            output_file(index1) = IO.Path.ChangeExtension(input_file(index1), ".fdd")
            ' A result left over from an earlier run is deleted so that the existence check after
            ' the wait reflects only this run.
            If File.Exists(output_file(index1)) Then File.Delete(output_file(index1))
            save_time_data_for_parallel_calc(input_file(index1), n_colect(index1))

            Nachricht_short_text_dBuv = "start FFT slow algo parallel : " & n_colect(index1).Text & " " & System.DateTime.Now
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

            myp(index1) = New Process()
            myp(index1).StartInfo.FileName = EMC_receiver_exe
            ' Each path is wrapped in quotes so that a temp path containing spaces stays a single
            ' argument. -s, -i and -o pass the settings, input and output files.
            myp(index1).StartInfo.Arguments = "SOLVER_KEY_PLACEHOLDER " & "-s """ & input_param_file & """ -i """ & input_file(index1) & """ -o """ & output_file(index1) & """"
            ' Without the shell, the executable is started directly as a child process.
            myp(index1).StartInfo.UseShellExecute = False
            myp(index1).Start()
        Next

        ' All processes were started in the loop above, so they run together. Waiting for them in
        ' index order means the total time is set by the slowest one.
        For index1 = 0 To UBound(n_colect)

            myp(index1).WaitForExit()
            myp(index1).Close()

            ' A missing output file skips only this signal; the remaining processes are still
            ' awaited and read.
            If Not File.Exists(output_file(index1)) Then
                Nachricht_short_text_dBuv = "abort : " & System.DateTime.Now & " no result from EMC_receiver for : " & n_colect(index1).Text
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Continue For
            End If

            Dim fr1() As Decimal = Nothing
            Dim peak1() As Decimal = Nothing
            Dim avg1() As Decimal = Nothing
            Dim qp1() As Decimal = Nothing
            Dim an() As Decimal = Nothing
            Dim parameters() As String = Nothing
            Dim Lese_Fehler As String = ""

            ' The result file is parsed as the "fdd3" format into frequency, peak, average,
            ' quasi-peak and an arrays plus parameter strings.
            RE_load_sim_results_Neu(output_file(index1), "fdd3", fr1, peak1, avg1, qp1, an, parameters, Lese_Fehler, False)

            Dim Results_Path_name As String = Ergebnis_Name(n_colect(index1).Text)

            ' Each result node gets a name derived from the source signal's text and the label
            ' "FFT slow algo".
            erzeuge_einen_Knoten_Ergebnis_dBuV(Results_Path_name, "FFT slow algo", "Settings noch hinzufügen", _
                                           fr1, peak1, 1000000000000000000D, -1000000000000000000D, _
                                           avg1, 1000000000000000000D, -1000000000000000000D, _
                                           qp1, 1000000000000000000D, -1000000000000000000D, _
                                           an, 1000000000000000000D, -1000000000000000000D, _
                                           parameters, "avg")

            Nachricht_short_text_dBuv = "end : " & System.DateTime.Now & " " & n_colect(index1).Text
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Next

        ' The grid is re-enabled only after every process has finished and been read.
        DataGridView1.Enabled = True

    End Sub

End Class
