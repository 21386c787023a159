' Event handlers of the dBuV container form. They export a selected node from tree branch 3 to a
' tab-separated transducer .cfd file or to CSV files, show time-data properties for a selected
' node in branch 0, change plot fonts, autoscale on the space key, save settings on closing and
' import CSV files as new result nodes. A node counts as selected when its BackColor equals
' Knoten_Selektiert_Back_Farbe_dBuV. The export handlers share Letzter_Pfad, and the save dialog
' uses SaveFileDialog1.FileName. Status lines go to Nachrichten_ListView_dBuV by setting the
' Nachricht_* fields and then calling Meine_Nachricht_dBuV.
Imports System.IO
Imports System.ComponentModel

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the first selected child of branch 3 as a transducer file. Exit For stops at the
    ''' first match, so only one node is ever exported even when several are selected.
    ''' </summary>
    Private Sub ToTransducerFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToTransducerFileToolStripMenuItem.Click

        Nachrichten_ListView_dBuV.Items.Clear()
        Dim aktueller_Node As My_dBuV_Node
        ' One-element array, and only index 0 is used here, because UBound stays 0 and the loop
        ' stops after the first hit.
        Dim Selektierter_Knoten(0) As My_dBuV_Node

        For Each aktueller_Node In TreeView_dBuV.Nodes(3).Nodes
            If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Selektierter_Knoten(UBound(Selektierter_Knoten)) = aktueller_Node
                Exit For
            End If
        Next

        ' With no selection the handler ends silently, but the message list has already been
        ' cleared.
        If Selektierter_Knoten(0) Is Nothing Then Exit Sub

        '###########################################
        SaveFileDialog1.Filter = "transducer file (*.cfd)|*.cfd"
        SaveFileDialog1.FileName = Selektierter_Knoten(0).Text
        Dim Selektierte_Datei As String
        Dim Selektierter_Pfad As String


        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' Taking the name part out of the full path leaves the folder. For "C:\data\probe.cfd" the
        ' name part is "probe.cfd", the path becomes "C:\data\" and the bare name "probe".
        Selektierte_Datei = nur_FileName(SaveFileDialog1.FileName) 'file10.txt
        Selektierter_Pfad = Replace(SaveFileDialog1.FileName, Selektierte_Datei, "", 1, -1, CompareMethod.Binary)
        ' The name without extension is only used for the progress label text.
        Selektierte_Datei = Replace(Selektierte_Datei, ".cfd", "", 1, -1, CompareMethod.Binary)
        ' Remembered folder, which the CSV export offers as the start folder of its folder
        ' browser.
        Letzter_Pfad = Selektierter_Pfad

        ' FileMode.Create empties an existing file before writing, and FileShare.Read lets other
        ' readers open it meanwhile.
        Dim MyFile As New System.IO.FileStream(SaveFileDialog1.FileName, FileMode.Create, FileAccess.ReadWrite, FileShare.Read) 'löscht den alten File Inhalt
        Dim MyFileStreamWriter As New System.IO.StreamWriter(MyFile)

        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        Label1_dBuV.Text = "save : " & Selektierte_Datei
        ProgressBar1_dBuV.Minimum = 0
        ' Maximum equals the last index, so the final Value = i in the loop fills the bar exactly.
        ProgressBar1_dBuV.Maximum = UBound(Selektierter_Knoten(0).x_data_Node)
        ' Header lines begin with "#". The column line names the three tab-separated fields
        ' written below.
        MyFileStreamWriter.WriteLine("#Korrektur   VEl3 ")
        MyFileStreamWriter.WriteLine("#data from math :" & Selektierter_Knoten(0).Text)
        MyFileStreamWriter.WriteLine("#")
        MyFileStreamWriter.WriteLine("#Start Data")
        MyFileStreamWriter.WriteLine("#f[MHz]" & vbTab & "corr[dB]" & vbTab & "corr[Deg]")



        ' If the node's phase field holds "avg", the phase column is written as " 0" instead of y2
        ' values.
        If Selektierter_Knoten(0).y2_data_Node_AVG_Phase <> "avg" Then

            For i = 0 To UBound(Selektierter_Knoten(0).x_data_Node)
                ' DoEvents lets the progress bar repaint during long exports, but it also lets
                ' other UI events run before the file is closed.
                My.Application.DoEvents()
                ' Points with frequency 0 are left out of the file, but they still advance the
                ' progress bar.
                If Selektierter_Knoten(0).x_data_Node(i) <> 0 Then
                    ' Values are joined with the & operator, so numbers are formatted in the
                    ' current culture.
                    MyFileStreamWriter.WriteLine(Selektierter_Knoten(0).x_data_Node(i) & vbTab & Selektierter_Knoten(0).y1_data_Node(i) & vbTab & Selektierter_Knoten(0).y2_data_Node(i))
                End If
                ProgressBar1_dBuV.Value = i
            Next i

        Else

            For i = 0 To UBound(Selektierter_Knoten(0).x_data_Node)
                My.Application.DoEvents()
                If Selektierter_Knoten(0).x_data_Node(i) <> 0 Then
                    MyFileStreamWriter.WriteLine(Selektierter_Knoten(0).x_data_Node(i) & vbTab & Selektierter_Knoten(0).y1_data_Node(i) & vbTab & " 0")
                End If
                ProgressBar1_dBuV.Value = i
            Next i
        End If

        ' Closing the writer flushes its buffered lines to the file before the stream itself is
        ' closed.
        MyFileStreamWriter.Close()
        MyFile.Close()
        MyFileStreamWriter.Dispose()
        MyFile.Dispose()
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

        'Report
        Nachricht_short_text_dBuv = "save data as transducer to : " & SaveFileDialog1.FileName
        Nachricht_full_text_dBuv = "save data as transducer to : " & SaveFileDialog1.FileName
        ' Symbol 2 is the same one the import uses for its per-file status lines, while errors
        ' there use 5.
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
    End Sub

    ''' <summary>
    ''' Shows time properties of the first selected child of branch 0 in the time properties panel.
    ''' </summary>
    Private Sub eigenschaften_Zeit_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eigenschaften_Zeit_Daten_ToolStripMenuItem.Click
        ' After a For Each loop the variable keeps its last value, so it is reset to Nothing on
        ' every miss. That way "no selection" ends with Nothing rather than the last node.
        Dim aktueller_Node As My_dBuV_Node = Nothing 'Nicht löschen

        'suchen ob es darunter einen selektierten gibt
        For Each aktueller_Node In TreeView_dBuV.Nodes(0).Nodes
            If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then Exit For
            aktueller_Node = Nothing
        Next

        If aktueller_Node Is Nothing Then Exit Sub


        Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten.Text = "Time Properties : " & aktueller_Node.Text
        If Not IsNothing(aktueller_Node.x_data_Node_minimaler_Zeitschritt) Then
            If aktueller_Node.x_data_Node_minimaler_Zeitschritt > 0 Then
                Dim zeitschritt As Double = aktueller_Node.x_data_Node_minimaler_Zeitschritt
                ' Half the sampling rate. For a step of 1 ns, 1 / 1e-9 / 2 = 5e8 Hz, shown as 500
                ' [MHz].
                Dim fmax As Double = 1 / zeitschritt / 2

                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.Text = ("t step min : " & wandle_Zahl_in_m_u_n_p_neu(aktueller_Node.x_data_Node_minimaler_Zeitschritt) & " [s]")
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.Text = ("max frequency : " & (fmax / 1000000).ToString & " [MHz]")
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.Text = ("t step max : " & wandle_Zahl_in_m_u_n_p_neu(aktueller_Node.x_data_Node_maximaler_Zeitschritt) & " [s]")
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.Text = "Amplitude min : " & aktueller_Node.y1_min_data_Node
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.Text = "Amplitude max : " & aktueller_Node.y1_max_data_Node
                ' Length counts every stored point, including any with x = 0.
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.Text = "Data points : " & aktueller_Node.x_data_Node.Length.ToString
            Else
                ' A step of zero or below gives no usable frequency, so only "unknown" and zero
                ' texts are shown.
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.Text = ("t step min : " & "0" & " [s]")
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.Text = ("max frequency : " & "unknown")
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.Text = ("t step max : " & " 0 [s]")
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.Text = "Amplitude min : " & "unknown"
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.Text = "Amplitude max : " & "unknown"
                Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.Text = "Data points : " & "unknown"
            End If
        Else
            ' No step value stored on the node, so every field shows "unknown".
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.Text = ("t step min : " & "unknown")
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.Text = ("max frequency : " & "unknown")
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.Text = ("t step max : " & "unknown")
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.Text = "Amplitude min : " & "unknown"
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.Text = "Amplitude max : " & "unknown"
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.Text = "Data points : " & "unknown"
        End If

        ' Hides the scan table and lets the time properties panel fill the area.
        Scan_Tabelle_Panel.Visible = False
        Knoten_Eigenschaften_Daten_Panel_Zeit.Visible = True
        Knoten_Eigenschaften_Daten_Panel_Zeit.Dock = DockStyle.Fill
    End Sub

    Private Sub PictureBox_dBuV_Zeitdaten_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBox_dBuV_Zeitdaten.KeyUp
    End Sub

    Private Sub PictureBox_dBuV_Ergebnisse_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBox_dBuV_Ergebnisse.KeyUp
    End Sub

    Private Sub TabControl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TabControl1.KeyPress
        ' Space autoscales both axes ("xy") of the plot on the active tab: 0 is the time plot and
        ' 1 is the results plot.
        If CStr(e.KeyChar) = " " Then
            If TabControl1.SelectedIndex = 0 Then
                dBuV_Autoscale_Zeit("xy")
            End If
            If TabControl1.SelectedIndex = 1 Then dBuV_Autoscale_Ergebnisse("xy")
        End If
    End Sub

    Private Sub RadioButton_dBuV_Ergebniss_log_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_dBuV_Ergebniss_log.CheckedChanged
        ' Any change of the log option redraws all selected results. The lin handler below does
        ' nothing.
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
    End Sub

    Private Sub RadioButton_dBuV_Ergebniss_lin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_dBuV_Ergebniss_lin.CheckedChanged
    End Sub

    ''' <summary>
    ''' Font chooser for the plot on the active tab. The dialog starts with the current font, and
    ''' Cancel keeps it.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        If TabControl1.SelectedIndex = 0 Then
            FontDialog1.Font = Schrift_Zeit_Signal
            If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Schrift_Zeit_Signal = FontDialog1.Font

                Dim Knoten_Name As String = ""
                ' No local aktueller_Node is declared here, so this is a member of the form. If it
                ' is Nothing, an empty name is passed to the redraw.
                If Not IsNothing(aktueller_Node) Then
                    Knoten_Name = aktueller_Node.Text
                End If

                alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Knoten_Name)
            End If
        End If

        If TabControl1.SelectedIndex = 1 Then
            FontDialog1.Font = Schrift_Ergebnis_Signal
            If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Schrift_Ergebnis_Signal = FontDialog1.Font

                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exports the selected branch 3 nodes as CSV through CSV_file_erstellen, with magnitude unit
    ''' "V" and mode "MP".
    ''' </summary>
    Private Sub Export_Freq_MAG_Phase_DataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Export_Freq_MAG_Phase_DataToolStripMenuItem.Click

        Dim Mag_in As String = "V"
        Dim Wert_als_Speichern As String = "MP"
        Dim aktueller_Node As My_dBuV_Node
        ' Grows by one after each hit, so the last slot is always empty and UBound equals the
        ' number of selected nodes. With two selected nodes, UBound is 2, indices 0 and 1 are
        ' filled and index 2 is Nothing.
        Dim Selektierter_Knoten(0) As My_dBuV_Node

        '###########################################
        Nachrichten_ListView_dBuV.Items.Clear()

        For Each aktueller_Node In TreeView_dBuV.Nodes(3).Nodes
            If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Selektierter_Knoten(UBound(Selektierter_Knoten)) = aktueller_Node
                ReDim Preserve Selektierter_Knoten(UBound(Selektierter_Knoten) + 1)
            End If
        Next

        ' Index 0 is Nothing only when no node was selected.
        If Selektierter_Knoten(0) Is Nothing Then Exit Sub

        '###########################################
        If UBound(Selektierter_Knoten) > 1 Then  '1 statt 0

            ' Reached when more than one node is selected (UBound > 1). A folder is chosen once,
            ' and each node is written there under its own text as file name.
            If Letzter_Pfad <> "" Then
                FolderBrowserDialog1.SelectedPath = Letzter_Pfad
            End If

            ' Cancel leaves the empty Then branch and exports nothing.
            If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Else

                Dim selectierter_Pfad As String = FolderBrowserDialog1.SelectedPath
                Letzter_Pfad = FolderBrowserDialog1.SelectedPath

                Dim selectierte_Datei As String
                ' The loop runs to UBound - 1, so the trailing empty slot is skipped.
                For i = 0 To UBound(Selektierter_Knoten) - 1
                    selectierte_Datei = Selektierter_Knoten(i).Text
                    ' SelectedPath has no trailing separator, so "\" is appended before the file
                    ' name.
                    CSV_file_erstellen(selectierter_Pfad & "\", selectierte_Datei, Selektierter_Knoten(i), Mag_in, Wert_als_Speichern)
                Next i
            End If

        Else '================================================

            ' A single selection gets a save dialog prefilled with the node text.
            SaveFileDialog1.FileName = Selektierter_Knoten(0).Text
            SaveFileDialog1.Filter = "export (*.csv)|*.csv"
            Dim selectierte_Datei As String
            Dim selectierter_Pfad As String

            If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Else

                selectierte_Datei = nur_FileName(SaveFileDialog1.FileName) 'file10.txt
                ' The folder taken from the full name keeps its trailing separator, so unlike the
                ' folder case no "\" is added in the call below.
                selectierter_Pfad = Replace(SaveFileDialog1.FileName, selectierte_Datei, "", 1, -1, CompareMethod.Binary)
                selectierte_Datei = Replace(selectierte_Datei, ".csv", "", 1, -1, CompareMethod.Binary)
                Letzter_Pfad = selectierter_Pfad
                CSV_file_erstellen(selectierter_Pfad, selectierte_Datei, Selektierter_Knoten(0), Mag_in, Wert_als_Speichern)
            End If
        End If
    End Sub

    Private Sub Export_ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Export_ToolStripMenuItem28.Click
    End Sub

    Private Sub GroupBox16_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox16.Enter
    End Sub

    Private Sub Container_dBuV_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Saves the message window settings before the container closes.
        Call Speicher_Settings_aus_Melde_Fenster_dBuV() 'bevor man das container verlässt
    End Sub

    ''' <summary>
    ''' Imports one or more CSV files, each becoming a result node named after its file.
    ''' </summary>
    Private Sub FromCSVDataFreqMAGPeakToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Linke_Maus_Taste_blockiert = True
        Dim Teil_Quelle As String = "0"
        '=============================================
        OpenFileDialog1.Title = "import a csv file"
        OpenFileDialog1.FileName = "Select a csv file"
        OpenFileDialog1.Filter = "csv files (*.csv)|*.csv"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = True

        ' These start as Nothing, are handed to RE_load_sim_results_Neu for each file, and are
        ' then read as that file's data.
        Dim x_teil_data_xtemp() As Decimal = Nothing
        Dim y_teil_data_xtemp() As Decimal = Nothing

        Dim x_Peak_data_xtemp() As Decimal = Nothing
        Dim y_Peak_data_xtemp() As Decimal = Nothing
        Dim y2_Peak_data_xtemp() As Decimal = Nothing
        Dim Messdaten_name_xtemp() As String = Nothing

        'Reihenfolge frequenz maxliaser minliaser , peaks...phasewinkel
        Dim i As Integer
        Dim Quelle As String = "Datei"

        If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If


        For i = 0 To OpenFileDialog1.FileNames.Length - 1
            ' Each file announces itself in the message list before it is loaded.
            Nachricht_short_text_dBuv = "import data : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i))
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Teil_Quelle = "CSV_Daten"
            Dim Fehler_Meldung As String = ""

            RE_load_sim_results_Neu(OpenFileDialog1.FileNames(i), Teil_Quelle, x_teil_data_xtemp, y_teil_data_xtemp, _
                                      x_Peak_data_xtemp, y_Peak_data_xtemp, y2_Peak_data_xtemp, Messdaten_name_xtemp, Fehler_Meldung, False)

            ' The first file that reports an error stops the whole import. Files already read keep
            ' their nodes, and later files are not read.
            If Fehler_Meldung <> "" Then 'Fehler
                Nachricht_short_text_dBuv = Fehler_Meldung
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Label1_dBuV.Visible = False
                Label2_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                ProgressBar2_dBuV.Visible = False
                Exit Sub
            End If

            ' A node is created only when the check returns False. Otherwise the file is skipped
            ' without any message.
            If check_Daten_für_dBuV_F_Bereich(x_teil_data_xtemp, y_teil_data_xtemp, x_Peak_data_xtemp) = False Then 'das Warning entfällt
                ' The same fixed pair, 1e15 for A and 1e-15 for F, is passed as minimum and
                ' maximum for both the peak and math ranges.
                Dim Peak_A_min As Decimal = 1000000000000000D
                Dim Peak_F_min As Decimal = 0.000000000000001D
                Dim Peak_A_max As Decimal = 1000000000000000D
                Dim Peak_F_max As Decimal = 0.000000000000001D
                Dim Math_A_min As Decimal = 1000000000000000D
                Dim Math_F_min As Decimal = 0.000000000000001D
                Dim Math_A_max As Decimal = 1000000000000000D
                Dim Math_F_max As Decimal = 0.000000000000001D
                Dim ValueY1_Axis As String = ""

                ' The node name is the file name without extension, and the source is the literal
                ' "Datei".
                Call erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)), Quelle, "Settings noch hinzufügen", x_teil_data_xtemp, y_teil_data_xtemp, _
                                                        Peak_A_min, Peak_F_min, x_Peak_data_xtemp, Peak_A_max, Peak_F_max, y_Peak_data_xtemp, Math_A_min, Math_F_min, y2_Peak_data_xtemp, Math_A_max, Math_F_max, Messdaten_name_xtemp, ValueY1_Axis)

                Label1_dBuV.Text = "import csv end..!"
                ' Sleeps 200 ms per imported file on the UI thread, which blocks the form during
                ' that time.
                Threading.Thread.Sleep(200)
            End If

        Next i

    End Sub

End Class
