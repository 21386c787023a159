' Loads, saves and deletes frequency result data shown as nodes under the fourth root node of
' TreeView_dBuV. Opening runs each chosen file through frequenz_Daten_Art, which reads only the
' first line, then loads it with RE_load_sim_results_Neu and builds a tree node from the returned
' arrays. Saving and deleting act on the nodes whose BackColor equals
' Knoten_Selektiert_Back_Farbe_dBuV, so that colour serves as the selection state. Each saved file
' is read back as fdd3 to check it, and the status label and progress bar are shown or hidden
' around the long steps.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True while the open dialog and the loading run, and set back to False once all chosen
    ''' files are handled.
    ''' </summary>
    Private Linke_Maus_Taste_blockiert As Boolean

    Sub öffne_Ergebniss_Daten()

        Linke_Maus_Taste_blockiert = True


        ' Overwritten for every selected file by frequenz_Daten_Art, so only the value for the
        ' current file matters inside the loop.
        Dim f_typ As String = "0"
        ' This means no file was read

        OpenFileDialog1.FileName = ""
        ' FilterIndex is 1-based, so index 1 preselects the fdd result filter; Multiselect lets
        ' one dialog load several files in a row.
        OpenFileDialog1.Filter = "result files (*.fdd)|*.fdd|mess- files (*.mes)|*.mes|LTSpice export (*.txt)|*.txt|all- files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = True


        ' These arrays are shared by every file in the loop; each load call gets them again to
        ' fill for the current file before a node is built from them.
        Dim y1_data() As Decimal = Nothing
        Dim y2_data() As Decimal = Nothing
        Dim y3_data() As Decimal = Nothing
        Dim y4_data() As Decimal = Nothing
        Dim x_data() As Decimal = Nothing
        Dim Settings() As String = Nothing

        ' Cancelling the dialog skips the whole loop but still resets the block flag and expands
        ' the result node below.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim i As Integer
            For i = 0 To OpenFileDialog1.FileNames.Length - 1

                ' The returned tag picks which branch below runs; a file whose first line matches
                ' none of the markers gets "1" and is skipped without a message.
                f_typ = frequenz_Daten_Art(OpenFileDialog1.FileNames(i))

                If f_typ = "fdd1" Then

                    ' The short text is in English and the full text in German; symbol 2 is passed
                    ' on as the message icon kind.
                    Nachricht_short_text_dBuv = "file : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)) & " is a old version"
                    Nachricht_full_text_dBuv = "Datei : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)) & " zu alt"
                    Nachricht_symbol_dBuv = 2
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                End If

                ' Both fdd variants share one loader, which gets the tag so it can tell the two
                ' layouts apart.
                If f_typ = "fdd2" Or f_typ = "fdd3" Then

                    Dim Pfad_String As String = ""

                    RE_load_sim_results_Neu(OpenFileDialog1.FileNames(i), f_typ, y1_data, y2_data, y3_data, y4_data, x_data, Settings, Pfad_String, False)

                    ' Start values for the frequency range: the minimum starts at 1e15 and the
                    ' maximum at 1e-15, and the node builder receives both.
                    Dim Min_Frq_y1 As Decimal = 1000000000000000D
                    Dim Max_Frq_y1 As Decimal = 0.000000000000001D
                    Dim Min_Frq_y2 As Decimal = 1000000000000000D
                    Dim Max_Frq_y2 As Decimal = 0.000000000000001D
                    Dim Min_Frq_y3 As Decimal = 1000000000000000D
                    Dim Max_Frq_y3 As Decimal = 0.000000000000001D
                    Dim Min_Frq_y4 As Decimal = 1000000000000000D
                    Dim Max_Frq_y4 As Decimal = 0.000000000000001D

                    Dim y1_Type As String = "avg"
                    ' defaultmaessig mittelwert
                    If Settings(2) = "single shot settings for RE v3.0" Then
                        y1_Type = "phase"
                    End If

                    erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)), "Name", "Settings noch hinzufügen", y1_data, y2_data, Min_Frq_y1, Max_Frq_y1, y3_data, Min_Frq_y2, Max_Frq_y2, y4_data, Min_Frq_y3, Max_Frq_y3, x_data, Min_Frq_y4, Max_Frq_y4, Settings, y1_Type)

                    Label1_dBuV.Text = "öffne fdd- Datei, ende"
                    ' The 200 ms pause runs on the UI thread, so the "ende" text stays visible
                    ' briefly before the label and bar are hidden.
                    System.Threading.Thread.Sleep(200)
                    ProgressBar1_dBuV.Visible = False
                    Label1_dBuV.Visible = False

                End If

                If f_typ = "LTSpice" Then
                    ' LTSpice

                    Dim App_Name As String = "LTSpice Datei"
                    Dim Pfad_String As String = ""

                    ' load der Daten
                    RE_load_sim_results_Neu(OpenFileDialog1.FileNames(i), f_typ, y1_data, y2_data, y3_data, y4_data, x_data, Settings, Pfad_String, False)


                    ' A node is built only when the check returns False; otherwise the loaded
                    ' arrays are not used, but the progress bar and label are still hidden.
                    If Not check_Daten_für_dBuV_F_Bereich(y1_data, y2_data, y3_data) Then

                        Dim Min_Frq_y1 As Decimal = 1000000000000000D
                        Dim Max_Frq_y1 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y2 As Decimal = 1000000000000000D
                        Dim Max_Frq_y2 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y3 As Decimal = 1000000000000000D
                        Dim Max_Frq_y3 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y4 As Decimal = 1000000000000000D
                        Dim Max_Frq_y4 As Decimal = 0.000000000000001D

                        ' LTSpice data always gets a phase y1 trace, unlike the FFTEMI and REMI
                        ' branches, which use average.
                        Dim y1_Type As String = "phase"

                        erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)), App_Name, "Settings noch hinzufügen", y1_data, y2_data, Min_Frq_y1, Max_Frq_y1, y3_data, Min_Frq_y2, Max_Frq_y2, y4_data, Min_Frq_y3, Max_Frq_y3, x_data, Min_Frq_y4, Max_Frq_y4, Settings, y1_Type)

                        Label1_dBuV.Text = "öffne LTSpice- Datei, ende"
                        System.Threading.Thread.Sleep(200)
                    End If
                    ProgressBar1_dBuV.Visible = False
                    Label1_dBuV.Visible = False
                End If

                If f_typ = "FFTEMI" Then

                    Dim App_Name As String = "FFTEMI Datei"
                    Dim Pfad_String As String = ""

                    ' load der Daten
                    RE_load_sim_results_Neu(OpenFileDialog1.FileNames(i), f_typ, y1_data, y2_data, y3_data, y4_data, x_data, Settings, Pfad_String, False)

                    ' Same flow as the LTSpice branch, except that y1 is marked as average.
                    If Not check_Daten_für_dBuV_F_Bereich(y1_data, y2_data, y3_data) Then

                        Dim Min_Frq_y1 As Decimal = 1000000000000000D
                        Dim Max_Frq_y1 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y2 As Decimal = 1000000000000000D
                        Dim Max_Frq_y2 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y3 As Decimal = 1000000000000000D
                        Dim Max_Frq_y3 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y4 As Decimal = 1000000000000000D
                        Dim Max_Frq_y4 As Decimal = 0.000000000000001D

                        Dim y1_Type As String = "avg"

                        erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)), App_Name, "Settings noch hinzufügen", y1_data, y2_data, Min_Frq_y1, Max_Frq_y1, y3_data, Min_Frq_y2, Max_Frq_y2, y4_data, Min_Frq_y3, Max_Frq_y3, x_data, Min_Frq_y4, Max_Frq_y4, Settings, y1_Type)

                        Label1_dBuV.Text = "öffne FFTEMI- Datei, ende"
                        System.Threading.Thread.Sleep(200)
                    End If
                    ProgressBar1_dBuV.Visible = False
                    Label1_dBuV.Visible = False
                End If

                If f_typ = "REMI" Then

                    Dim App_Name As String = "REMI Datei"
                    Dim Pfad_String As String = ""

                    ' load der Daten
                    RE_load_sim_results_Neu(OpenFileDialog1.FileNames(i), f_typ, y1_data, y2_data, y3_data, y4_data, x_data, Settings, Pfad_String, False)

                    ' Same flow as the FFTEMI branch, with its own application name on the node.
                    If Not check_Daten_für_dBuV_F_Bereich(y1_data, y2_data, y3_data) Then

                        Dim Min_Frq_y1 As Decimal = 1000000000000000D
                        Dim Max_Frq_y1 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y2 As Decimal = 1000000000000000D
                        Dim Max_Frq_y2 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y3 As Decimal = 1000000000000000D
                        Dim Max_Frq_y3 As Decimal = 0.000000000000001D
                        Dim Min_Frq_y4 As Decimal = 1000000000000000D
                        Dim Max_Frq_y4 As Decimal = 0.000000000000001D

                        Dim y1_Type As String = "avg"

                        erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)), App_Name, "Settings noch hinzufügen", y1_data, y2_data, Min_Frq_y1, Max_Frq_y1, y3_data, Min_Frq_y2, Max_Frq_y2, y4_data, Min_Frq_y3, Max_Frq_y3, x_data, Min_Frq_y4, Max_Frq_y4, Settings, y1_Type)

                        Label1_dBuV.Text = "öffne FFTEMI- Datei, ende"
                        System.Threading.Thread.Sleep(200)
                    End If
                    ProgressBar1_dBuV.Visible = False
                    Label1_dBuV.Visible = False
                End If

            Next
        End If

        ' Root node index 3 holds the result nodes; expanding it shows the nodes just added.
        Linke_Maus_Taste_blockiert = False
        ' file browser ist zu
        TreeView_dBuV.Nodes(3).Expand()
    End Sub

    Private Sub öffner_Ergebniss_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles öffner_Ergebniss_Daten_ToolStripMenuItem.Click
        öffne_Ergebniss_Daten()
    End Sub

    Private Sub speicher_Ergebniss_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speicher_Ergebniss_Daten_ToolStripMenuItem.Click

        Dim Knoten As My_dBuV_Node
        ' The array always keeps one empty slot at the end: each match fills the last slot and
        ' then grows the array by one. With 3 matches the length is 4, UBound is 3 and the entries
        ' 0 to 2 are filled.
        Dim Knoten_Selektiert(0) As My_dBuV_Node

        For Each Knoten In TreeView_dBuV.Nodes(3).Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Knoten_Selektiert(UBound(Knoten_Selektiert)) = Knoten
                ReDim Preserve Knoten_Selektiert(UBound(Knoten_Selektiert) + 1)
            End If
        Next

        ' An empty first slot means no node was selected, and the handler then does nothing.
        If IsNothing(Knoten_Selektiert(0)) <> True Then

            Dim i As Integer


            ' UBound equals the number of selected nodes, so a value above 1 means two or more.
            ' The folder dialog is used then; a single node goes through the save dialog instead.
            If UBound(Knoten_Selektiert) > 1 Then
                ' default path is Last Path

                If Letzter_Pfad <> "" Then
                    ' Reuses the folder from the last multi-save as the starting folder.
                    FolderBrowserDialog1.SelectedPath = Letzter_Pfad
                End If

                If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    Dim Folder_String As String = FolderBrowserDialog1.SelectedPath
                    Letzter_Pfad = Folder_String

                    Dim spath As String

                    For i = 0 To UBound(Knoten_Selektiert) - 1
                        ' The file name comes from the node text plus ".fdd"; an existing file of
                        ' that name is overwritten without asking, because the save opens it with
                        ' FileMode.Create.
                        spath = Knoten_Selektiert(i).Text & ".fdd"
                        Label1_dBuV.Visible = True
                        Label1_dBuV.Text = "speicher fdd- Datei, start"
                        ProgressBar1_dBuV.Visible = True

                        RE_speicher_sim_results(Folder_String & "\" & spath, Knoten_Selektiert(i))

                        Label1_dBuV.Text = "speicher fdd- Datei, ende"
                        System.Threading.Thread.Sleep(200)
                        ProgressBar1_dBuV.Visible = False
                        Label1_dBuV.Visible = False
                    Next

                End If

            Else

                ' save as fdd- file
                Dim spath_Name As String
                spath_Name = Knoten_Selektiert(0).Text

                dBuV_SaveFileDialog.Filter = "result files (*.fdd)|*.fdd"
                dBuV_SaveFileDialog.FileName = spath_Name

                If dBuV_SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Label1_dBuV.Visible = True
                    Label1_dBuV.Text = "speicher fdd- Datei, start"
                    ProgressBar1_dBuV.Visible = True

                    RE_speicher_sim_results(dBuV_SaveFileDialog.FileName, Knoten_Selektiert(0))
                    Label1_dBuV.Text = "speicher fdd- Datei, ende"
                    System.Threading.Thread.Sleep(200)
                    ProgressBar1_dBuV.Visible = False
                    Label1_dBuV.Visible = False
                    ' After a single save the node takes the chosen file name without extension,
                    ' so the tree matches the file on disk.
                    Knoten_Selektiert(0).Text = nur_FileName_ohne_Extension(System.IO.Path.GetFileName(dBuV_SaveFileDialog.FileName))

                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Writes a node as a text file: first 26 settings lines (indices 0 to 25), then one line per x
    ''' index with x and y1 to y4 separated by four tabs each. Knoten.Settings needs at least 26
    ''' entries, and every y array needs at least as many entries as x_data_Node. The file is then
    ''' read back to check it.
    ''' </summary>
    Sub RE_speicher_sim_results(ByVal path As String, ByVal Knoten As My_dBuV_Node)

        ' FileMode.Create truncates an existing file; FileShare.Read still lets other readers open
        ' it while writing.
        Dim Settings_Datei As New System.IO.FileStream(path, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)

        Dim writer_Settings As New System.IO.StreamWriter(Settings_Datei)

        ' erste Ablageform der MESS- Ergebnise
        Dim i As Integer
        For i = 0 To 25
            writer_Settings.WriteLine(Knoten.Settings(i))
        Next

        ProgressBar1_dBuV.Visible = True
        ProgressBar1_dBuV.Minimum = 0
        ' Maximum is the last x index, so every Value set in the loop (0 to UBound) stays inside
        ' the bar's range.
        ProgressBar1_dBuV.Maximum = UBound(Knoten.x_data_Node)


        For i = 0 To UBound(Knoten.x_data_Node)

            ' Pumps pending window messages on each line so the progress bar repaints during long
            ' writes.
            My.Application.DoEvents()
            ProgressBar1_dBuV.Value = i
            ' The & operator turns each Decimal into text using the current culture, so the
            ' decimal separator in the file follows the system setting.
            writer_Settings.WriteLine(Knoten.x_data_Node(i) & "" & vbTab & vbTab & vbTab & vbTab & Knoten.y1_data_Node(i) & "" & vbTab & vbTab & vbTab & vbTab & Knoten.y2_data_Node(i) & "" & vbTab & vbTab & vbTab & vbTab & Knoten.y3_data_Node(i) & "" & vbTab & vbTab & vbTab & vbTab & Knoten.y4_data_Node(i))

        Next i

        ' The writer is closed first so its buffer is flushed into the stream before the stream
        ' itself is closed.
        writer_Settings.Close()
        writer_Settings.Dispose()

        Settings_Datei.Close()
        Settings_Datei.Dispose()


        ' check der gespeicherten Daten und Einlese test als FDD3

        System.Threading.Thread.Sleep(500)

        Dim y1_data() As Decimal = Nothing
        Dim y2_data() As Decimal = Nothing
        Dim y3_data() As Decimal = Nothing
        Dim y4_data() As Decimal = Nothing
        Dim x_data() As Decimal = Nothing
        Dim Path_String As String = ""
        Dim Settings() As String = Nothing

        ' The file is read back as fdd3 whatever marker it holds; only Path_String is checked
        ' afterwards, and the arrays read back are dropped.
        RE_load_sim_results_Neu(path, "fdd3", y1_data, y2_data, y3_data, y4_data, x_data, Settings, Path_String, False)

        If Path_String = "Error" Then

            System.Windows.Forms.MessageBox.Show("error for save fdd data !, please restart save project!", "error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End If

    End Sub


    Private Sub lösche_Ergebniss_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lösche_Ergebniss_Daten_ToolStripMenuItem.Click

        Dim Knoten As My_dBuV_Node
        Dim Knoten_array(0) As My_dBuV_Node
' Removing a node during For Each breaks the enumeration, so after each removal the scan restarts
' from the top. With n selected nodes the loop makes n+1 passes, and the last pass finds nothing.
Loop_Start:
        For Each Knoten In TreeView_dBuV.Nodes(3).Nodes
            If Knoten.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then

                Knoten.Remove()

                GoTo Loop_Start

            End If
        Next

        ' If any result nodes remain, the first one is marked selected with both colours, so the
        ' redraw below has something to show.
        If TreeView_dBuV.Nodes(3).Nodes.Count >= 1 Then
            TreeView_dBuV.Nodes(3).FirstNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
            TreeView_dBuV.Nodes(3).FirstNode.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
        End If
        ' Redraws the chart for whatever nodes now carry the selection colour.
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

    End Sub
    ''' <summary>
    ''' Classifies a file from its first line alone, and the checks run in order so later matches
    ''' win. The two fixed marker strings give fdd3 or fdd2, and anything else starts as "1".
    ''' "FFTEMI" and then "[Prolog]" override that, so a line holding both ends up as "REMI".
    ''' "Freq." counts only while the tag is still "1".
    ''' </summary>
    Function frequenz_Daten_Art(ByVal spath As String) As String

        ' diese function ermittelt ob es sich um eine Datei mit Frequenzdaten handelt

        Dim f_typ As String = "0"
        ' This means no file was read

        Dim FileReader_Settings_Data As New System.IO.FileStream(spath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
        Dim Reader_Settings_Data As New System.IO.StreamReader(FileReader_Settings_Data)

        Dim stemp As String
        ' On an empty file ReadLine returns Nothing; InStr then returns 0 for every check, so the
        ' result is "1".
        stemp = Reader_Settings_Data.ReadLine

        ' 1. check Bandbreite über 200 MHz:
        If InStr(stemp, "&H04AA &H04FF &HH000 &H04FF &02A1", CompareMethod.Binary) <> 0 Then ' neu 04.11.2016
            f_typ = "fdd3"
        Else
            'check Bandbreite
            If InStr(stemp, "&H04FF &H04FF &H0000 &H04FF", CompareMethod.Binary) <> 0 Then
                ' 8593 und 40 GHz geht mit fdd2
                f_typ = "fdd2"
            Else
                f_typ = "1"
            End If
        End If

        If InStr(stemp, "FFTEMI", CompareMethod.Binary) <> 0 Then
            f_typ = "FFTEMI"
        End If

        If InStr(stemp, "[Prolog]", CompareMethod.Binary) <> 0 Then
            f_typ = "REMI"
        End If

        ' The "1" condition keeps an fdd, FFTEMI or REMI tag from being turned into LTSpice just
        ' because the line also contains "Freq.".
        If InStr(stemp, "Freq.", CompareMethod.Binary) <> 0 And f_typ = "1" Then
            f_typ = "LTSpice"
        End If

        Reader_Settings_Data.Close()
        FileReader_Settings_Data.Close()

        Reader_Settings_Data.Dispose()
        FileReader_Settings_Data.Dispose()

        ' Assigning to the function name sets the return value, after both the reader and the
        ' stream are closed.
        frequenz_Daten_Art = f_typ

    End Function
End Class
