' Writes selected measurement nodes out as files and opens the container form's import and
' limit-line dialogs. CSV_file_erstellen turns one My_dBuV_Node's frequency array and y arrays
' into a CSV file. It writes a five-line "!" header and a "#" column line, then data rows kept in
' dBuV or converted to volts or to real and imaginary parts. The two export handlers share one
' pattern. They collect the children of the fourth tree root whose BackColor marks them selected,
' then use a folder dialog for two or more nodes or a save dialog for exactly one. They store the
' chosen folder in Letzter_Pfad and offer it as the start folder next time. The import and
' limit-line handlers only configure and show modal dialogs.
Imports System.IO

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one node's data to path &amp; filename &amp; ".csv". Mag_in "dBuV" keeps dBuV values.
    ''' Any other Mag_in converts to volts, and Wert_als_Speichern (PAQR, MP or RI) then picks the
    ''' column set. The header and data loops are chosen through the numeric code
    ''' Werte_Typ_bei_speichern.
    ''' </summary>
    Sub CSV_file_erstellen(path As String, filename As String, SignalFrequenz_Array As My_dBuV_Node, Mag_in As String, Wert_als_Speichern As String)
        Dim RowText(), ZeilenLaenge, ZeilenAnfang As Integer
        Dim Kopf_zeile1, Kopf_zeile2, Kopf_zeile3, Kopf_zeile4, Kopf_zeile5, ShowKopf As String
        Dim Ausgabe As String
        Dim Werte_Typ_bei_speichern As Integer
        Dim path_for_File As String
        Dim fs As FileStream             ' Object to connect to file.
        Dim sw As StreamWriter           ' Object to write from file.

        ' The path is concatenated directly, so it must already end with a directory separator;
        ' both callers pass either folder & "\" or the save dialog's folder part.
        path_for_File = path & filename & ".csv"

        Kopf_zeile1 = "! data from : " & Replace(filename, ".csv", "")
        Kopf_zeile2 = "! date : " & DateTime.Now
        Kopf_zeile3 = "! VEL ver. 2400"
        Kopf_zeile4 = "! warnings : 0"
        Kopf_zeile5 = "! "

        ' spalten erstellen

        ShowKopf = ""
        ' Code 0 survives when Mag_in is not "dBuV" and Wert_als_Speichern is none of PAQR, MP or
        ' RI; the file then gets the header lines, an empty column line and no data rows.
        Werte_Typ_bei_speichern = 0

        ' In the dBuV branch every value other than "PAQR" falls into the peak/phase layout, so
        ' unknown modes still produce output here.
        If Mag_in = "dBuV" Then
            If Wert_als_Speichern = "PAQR" Then
                ShowKopf = "#    Hz  Pk[dBuV]  Avg[dBuV]  QP[dBuV]  RMS[dBuV]"
                Werte_Typ_bei_speichern = 1
            Else
                ShowKopf = "#    Hz  Pk[dBuV]  Phase[deg]"

                ' The "avg" flag on y2_data_Node_AVG_Phase means y2 holds no phase; the warning
                ' replaces the "warnings : 0" header line and the rows later write 0 as the phase.
                If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
                    Kopf_zeile4 = "! warnings : no data for phase found, set phase value = 0"
                End If

                Werte_Typ_bei_speichern = 2
            End If
        Else
            If Wert_als_Speichern = "PAQR" Then
                ShowKopf = "#    Hz  Pk[V]  Avg[V]  QP[V]  RMS[V]"
                Werte_Typ_bei_speichern = 3
            End If
            If Wert_als_Speichern = "MP" Then
                ShowKopf = "#    Hz  Pk[V]  Phase[deg]"
                If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
                    Kopf_zeile4 = "! warnings : no data for phase found, set phase value = 0"
                End If

                Werte_Typ_bei_speichern = 4
            End If
            If Wert_als_Speichern = "RI" Then
                ShowKopf = "#    Hz  RE[V]  IM[V]"
                If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
                    Kopf_zeile4 = "! warnings : no data for phase found, set phase value = 0"
                End If
                Werte_Typ_bei_speichern = 5
            End If
        End If
        ' frequenz data
        ZeilenLaenge = UBound(SignalFrequenz_Array.x_data_Node, 1)
        ZeilenAnfang = 0
        ' A non-numeric last frequency entry is dropped from every loop. For example, with UBound
        ' 100 and a text entry at index 100, rows 0 to 99 are written.
        If IsNumeric(SignalFrequenz_Array.x_data_Node(ZeilenLaenge)) = True Then
            ZeilenAnfang = 0
        Else
            '... wenn nicht numerisch dann 
            ZeilenAnfang = 1
        End If

        ' FileMode.Create replaces an existing file of the same name; FileShare.Read lets other
        ' programs read it while it is being written.
        fs = New FileStream(path_for_File, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        sw = New StreamWriter(fs)

        sw.WriteLine(Kopf_zeile1)
        sw.WriteLine(Kopf_zeile2)
        sw.WriteLine(Kopf_zeile3)
        sw.WriteLine(Kopf_zeile4)
        sw.WriteLine(Kopf_zeile5)
        sw.WriteLine(ShowKopf)


        If Werte_Typ_bei_speichern = 1 Then
            ' Rows are comma-separated even though the "#" line separates labels with spaces.
            ' Frequencies are multiplied by 10^6 to match the Hz label, so 0.15 becomes 150000.
            For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) & "," & SignalFrequenz_Array.y2_data_Node(ZeilenLaenge) & "," & SignalFrequenz_Array.y3_data_Node(ZeilenLaenge) & "," & SignalFrequenz_Array.y4_data_Node(ZeilenLaenge))
            Next
        End If

        ' Peak in dBuV plus phase, or a literal 0 when the node is flagged "avg".
        If Werte_Typ_bei_speichern = 2 Then
            If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
                For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                    sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) & "," & "0")
                Next
            Else
                For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                    sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) & "," & SignalFrequenz_Array.y2_data_Node(ZeilenLaenge))
                Next
            End If
        End If

        If Werte_Typ_bei_speichern = 3 Then
            For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                ' Each level goes from dBuV to volts as 10^(dB/20) microvolts times 1e-6. For
                ' example, 60 dBuV gives 10^3 = 1000 µV, which is 0.001 V.
                sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & ((10 ^ (SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) / 20)) * 0.000001) & "," & ((10 ^ (SignalFrequenz_Array.y2_data_Node(ZeilenLaenge) / 20)) * 0.000001) & "," & ((10 ^ (SignalFrequenz_Array.y3_data_Node(ZeilenLaenge) / 20)) * 0.000001) & "," & ((10 ^ (SignalFrequenz_Array.y4_data_Node(ZeilenLaenge) / 20)) * 0.000001))
            Next
        End If

        ' Only the magnitude column is converted to volts; the phase from y2 is written unchanged.
        If Werte_Typ_bei_speichern = 4 Then
            If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
                For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                    sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & ((10 ^ (SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) / 20)) * 0.000001) & "," & "0")
                Next
            Else
                For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                    sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & ((10 ^ (SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) / 20)) * 0.000001) & "," & SignalFrequenz_Array.y2_data_Node(ZeilenLaenge))
                Next
            End If
        End If
        If Werte_Typ_bei_speichern = 5 Then
            ' The magnitude and phase are passed to the two complex helpers as one string, with
            ' the linear magnitude, the letter "i" and the phase joined together.
            Dim Velue_wert_mag, Velue_wert_phase, Velue_wert_phase_real, Velue_wert_phase_imag As Double
            If SignalFrequenz_Array.y2_data_Node_AVG_Phase = "avg" Then
                For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                    Velue_wert_mag = (10 ^ (SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) / 20))

                    Velue_wert_mag = Velue_wert_mag * 0.000001

                    ' With no phase data the phase is forced to 0 before the conversion, as the
                    ' header warning states.
                    Velue_wert_phase = 0
                    Velue_wert_phase_real = Mag_lin_Phase_in_re_complex(Velue_wert_mag & "i" & Velue_wert_phase)
                    Velue_wert_phase_imag = Mag_lin_Phase_in_im_complex(Velue_wert_mag & "i" & Velue_wert_phase)
                    sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & Velue_wert_phase_real & "," & Velue_wert_phase_imag)
                Next
            Else
                For ZeilenLaenge = 0 To UBound(SignalFrequenz_Array.x_data_Node, 1) - ZeilenAnfang
                    Velue_wert_mag = (10 ^ (SignalFrequenz_Array.y1_data_Node(ZeilenLaenge) / 20))

                    Velue_wert_mag = Velue_wert_mag * 0.000001
                    ' Here y2 supplies the phase for the real/imaginary split, and the same string
                    ' is built for both helper calls.
                    Velue_wert_phase = SignalFrequenz_Array.y2_data_Node(ZeilenLaenge)

                    Velue_wert_phase_real = Mag_lin_Phase_in_re_complex(Velue_wert_mag & "i" & Velue_wert_phase)
                    Velue_wert_phase_imag = Mag_lin_Phase_in_im_complex(Velue_wert_mag & "i" & Velue_wert_phase)
                    sw.WriteLine(SignalFrequenz_Array.x_data_Node(ZeilenLaenge) * (1000000) & "," & Velue_wert_phase_real & "," & Velue_wert_phase_imag)
                Next
            End If
        End If
        ' Closing the writer flushes its buffered rows to the file; until this point the output
        ' may be incomplete on disk.
        sw.Close()      ' Close StreamWriter object.
        fs.Close()      ' Close FileStream object.
        sw.Dispose()    ' Release resources.
        fs.Dispose()    ' Release resources.

    End Sub


    ''' <summary>
    ''' Opens the shared message window in ESL3 import mode.
    ''' </summary>
    Private Sub import_measurement_receiver_ESL3_Click(sender As Object, e As EventArgs) Handles import_measurement_receiver_ESL3.Click

        ' All four panels are hidden first so that only the import panel is visible when the
        ' window opens, whatever mode it was last used in.
        dBuV_Melde_Fenster.Settings_Ergebniss_Panel1.Visible = False
        dBuV_Melde_Fenster.Settings_ZeitSignale_Panel1.Visible = False
        dBuV_Melde_Fenster.import_ESL_Datei_Panel1.Visible = False
        dBuV_Melde_Fenster.import_EMC32_Datei_Panel1.Visible = False

        dBuV_Melde_Fenster.import_ESL_Datei_Panel1.Visible = True
        dBuV_Melde_Fenster.import_ESL_Datei_Panel1.Dock = DockStyle.Fill

        dBuV_Melde_Fenster.open_Daten_ToolStripButton2.Visible = True
        dBuV_Melde_Fenster.Text = " import ESL3 files for peak/avarage/...."
        ' ShowDialog is modal, so this handler returns only after the window is closed.
        dBuV_Melde_Fenster.ShowDialog()

    End Sub


    ' import measurement SW EMC32
    Private Sub import_measurement_receiver_software_EMC32_Click(sender As Object, e As EventArgs) Handles import_measurement_receiver_software_EMC32.Click

        ' Same pattern as the ESL3 handler, but the window is also resized for the EMC32 panel.
        dBuV_Melde_Fenster.Settings_Ergebniss_Panel1.Visible = False
        dBuV_Melde_Fenster.Settings_ZeitSignale_Panel1.Visible = False
        dBuV_Melde_Fenster.import_ESL_Datei_Panel1.Visible = False
        dBuV_Melde_Fenster.import_EMC32_Datei_Panel1.Visible = False
        dBuV_Melde_Fenster.Width = 450
        dBuV_Melde_Fenster.Height = 550
        dBuV_Melde_Fenster.import_EMC32_Datei_Panel1.Visible = True
        dBuV_Melde_Fenster.import_EMC32_Datei_Panel1.Dock = DockStyle.Fill
        dBuV_Melde_Fenster.import_EMC32_Datei_Panel1.Visible = True

        dBuV_Melde_Fenster.Text = "import EMC32 files for ...."

        dBuV_Melde_Fenster.ShowDialog()

    End Sub


    ''' <summary>
    ''' Exports each selected measurement as a time-domain simulation source. The checked radio
    ''' button picks the LIB writer, and each writer is followed by UQ_Symbol_for_Lib with a
    ''' matching description.
    ''' </summary>
    Private Sub f_Source_for_TD_simulation_export_Start_Button6_Click(sender As Object, e As EventArgs) Handles f_Source_for_TD_simulation_export_Start_Button6.Click

        ' update message
        Nachrichten_ListView_dBuV.Items.Clear()

        ' The array always keeps one empty slot at its end. After each match the slot is filled
        ' and the array grows by one, so UBound equals the number of selected nodes.
        Dim Nodes_Selektiert(0) As My_dBuV_Node

        ' analyse one or more selektiert measurement
        For Each mNode As My_dBuV_Node In TreeView_dBuV.Nodes(3).Nodes
            If mNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Nodes_Selektiert(UBound(Nodes_Selektiert, 1)) = mNode
                ReDim Preserve Nodes_Selektiert(UBound(Nodes_Selektiert, 1) + 1)
            End If
        Next


        ' An empty first slot means no node has the selection colour, and the handler then does
        ' nothing.
        If Not Nodes_Selektiert(0) Is Nothing Then
            ' UBound greater than 1 means two or more nodes are selected. For example, two
            ' selections give an array of length 3 with UBound 2. A single selection gives UBound
            ' 1 and takes the save-dialog branch.
            If UBound(Nodes_Selektiert, 1) > 1 Then
                ' Export for all node selected -> folder dialog
                If Letzter_Pfad <> "" Then
                    Me.FolderBrowserDialog1.SelectedPath = Letzter_Pfad
                End If
                ' Cancelling the folder dialog skips the export and ends the handler without
                ' writing anything.
                If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim path As String
                    path = FolderBrowserDialog1.SelectedPath
                    Letzter_Pfad = FolderBrowserDialog1.SelectedPath
                    Dim dateiname As String
                    ' The loop stops at UBound - 1 so that the trailing empty slot is never passed
                    ' to a writer; each file is named after its node's text.
                    For Sch As Integer = 0 To UBound(Nodes_Selektiert, 1) - 1
                        dateiname = Nodes_Selektiert(Sch).Text
                        ' Each radio button is tested on its own, so every checked option writes
                        ' its own file pair into the same folder.
                        If RadioButton_peak_TD_Sim_single_shot.Checked = True Then ' Checked peak value with phase single shot
                            diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen(path & "\", dateiname, Nodes_Selektiert(Sch))
                            UQ_Symbol_for_Lib(path & "\", dateiname, "peak value with phase")
                        End If
                        If RadioButton_peak_TD_Sim.Checked = True Then ' Checked peak value without phase 
                            diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_peak_werte_ohne_Phase(path & "\", dateiname, Nodes_Selektiert(Sch))
                            UQ_Symbol_for_Lib(path & "\", dateiname, "peak value without phase")
                        End If
                        If RadioButton_avg_TD_Sim.Checked = True Then ' Checked peak value AVG 
                            diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_avg_werte_ohne_Phase(path & "\", dateiname, Nodes_Selektiert(Sch))
                            UQ_Symbol_for_Lib(path & "\", dateiname, "avg value without phase")
                        End If
                        If RadioButton_rms_TD_Sim.Checked = True Then ' Checked peak value rms
                            diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_rms_werte_ohne_Phase(path & "\", dateiname, Nodes_Selektiert(Sch))
                            UQ_Symbol_for_Lib(path & "\", dateiname, "rms value without phase")
                        End If
                        If RadioButton_qPeak_TD_Sim.Checked = True Then ' Checked peak value qpeak
                            diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_qpeak_werte_ohne_Phase(path & "\", dateiname, Nodes_Selektiert(Sch))
                            UQ_Symbol_for_Lib(path & "\", dateiname, "quasi peak value without phase")
                        End If
                    Next
                    Exit Sub
                End If
            Else
                ' Export for spezifik node selected -> Save file dialog
                SaveFileDialog1.FileName = Nodes_Selektiert(0).Text
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim dateiname, path As String
                    ' The file name is removed from the full dialog path to leave the folder,
                    ' which keeps its trailing separator. ".lib" is stripped so that the writers
                    ' get a bare name.
                    dateiname = nur_FileName(SaveFileDialog1.FileName)
                    path = Replace(SaveFileDialog1.FileName, dateiname, "")
                    dateiname = Replace(dateiname, ".lib", "")
                    Letzter_Pfad = path

                    If RadioButton_peak_TD_Sim_single_shot.Checked = True Then ' Checked peak value with phase single shot
                        diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen(path, dateiname, Nodes_Selektiert(0))
                        UQ_Symbol_for_Lib(path, dateiname, "peak value with phase")
                    End If
                    If RadioButton_peak_TD_Sim.Checked = True Then ' Checked peak value without phase 
                        diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_peak_werte_ohne_Phase(path, dateiname, Nodes_Selektiert(0))
                        UQ_Symbol_for_Lib(path, dateiname, "peak value without phase")
                    End If
                    If RadioButton_avg_TD_Sim.Checked = True Then ' Checked peak value AVG 
                        diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_avg_werte_ohne_Phase(path, dateiname, Nodes_Selektiert(0))
                        UQ_Symbol_for_Lib(path, dateiname, "avg value without phase")
                    End If
                    If RadioButton_rms_TD_Sim.Checked = True Then ' Checked peak value rms
                        diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_rms_werte_ohne_Phase(path, dateiname, Nodes_Selektiert(0))
                        UQ_Symbol_for_Lib(path, dateiname, "rms value without phase")
                    End If
                    If RadioButton_qPeak_TD_Sim.Checked = True Then ' Checked peak value qpeak
                        diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_qpeak_werte_ohne_Phase(path, dateiname, Nodes_Selektiert(0))
                        UQ_Symbol_for_Lib(path, dateiname, "quasi peak value without phase")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the limit-line editor with one default row.
    ''' </summary>
    Private Sub Erstellen_eines_Grenzwertes_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Erstellen_eines_Grenzwertes_ToolStripMenuItem.Click

        ' mach eine limit line !
        dBuV_Limit_Line_Data.Height = 150
        dBuV_Limit_Line_Data.Width = 600

        Dim ii As Integer
        Dim Column_frequenz(0), Column_MAG_QP(0), Column_MAG_AVG(0), Column_MAG_RMS(0) As Double

        ' Default starting row: frequency 0.1, AVG 10, QP 1.0 and RMS 10.
        Column_frequenz(0) = 0.1
        Column_MAG_QP(0) = 1.0
        Column_MAG_AVG(0) = 10
        Column_MAG_RMS(0) = 10

        ' These ReDim calls only enlarge the arrays; only index 0 is used for the grid row below.
        ReDim Preserve Column_frequenz(UBound(Column_frequenz, 1) + 1)
        ReDim Preserve Column_MAG_AVG(UBound(Column_frequenz, 1) + 1)
        ReDim Preserve Column_MAG_QP(UBound(Column_frequenz, 1) + 1)
        ReDim Preserve Column_MAG_RMS(UBound(Column_frequenz, 1) + 1)

        Try
            With dBuV_Limit_Line_Data.DataGridView1
                .Rows.Clear()
                ii = 0
                ' The grid columns are filled in the order frequency, AVG, QP, RMS, which differs
                ' from the order of the declarations above.
                .Rows.Add(Column_frequenz(ii), Column_MAG_AVG(ii), Column_MAG_QP(ii), Column_MAG_RMS(ii))
            End With
            dBuV_Limit_Line_Data.Text = "new limit line"
            dBuV_Limit_Line_Data.Limit_Line_Name_TextBox.Text = "New_limit_line"
            dBuV_Limit_Line_Data.Height = DataGridView1.Height + 200
            dBuV_Limit_Line_Data.ShowDialog()
        Catch ex As Exception
            ' Any failure while filling or showing the editor is reported in the message list with
            ' symbol 5 instead of being raised.
            Nachricht_short_text_dBuv = "Limit line format is not valid,for edit please check your format !"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End Try
    End Sub


    ''' <summary>
    ''' Exports the selected measurements as CSV files of frequency, real part and imaginary part.
    ''' </summary>
    Private Sub Export_Freq_RE_IM_DataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Export_Freq_RE_IM_DataToolStripMenuItem.Click


        ' Mag_in "V" with "RI" makes CSV_file_erstellen choose code 5, the real/imaginary layout
        ' converted from dBuV levels.
        Dim Mag_in, Wert_als_Speichern As String
        Mag_in = "V"
        Wert_als_Speichern = "RI"
        ' update message
        Nachrichten_ListView_dBuV.Items.Clear()

        ' Same selection collection as the simulation export: there is a trailing empty slot, and
        ' UBound equals the number of selected nodes.
        Dim Nodes_Selektiert(0) As My_dBuV_Node

        ' analyse one or more selektiert measurement
        For Each mNode As My_dBuV_Node In TreeView_dBuV.Nodes(3).Nodes
            If mNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                Nodes_Selektiert(UBound(Nodes_Selektiert, 1)) = mNode
                ReDim Preserve Nodes_Selektiert(UBound(Nodes_Selektiert, 1) + 1)
            End If
        Next


        If Not Nodes_Selektiert(0) Is Nothing Then
            ' Two or more selected nodes go to a folder, with one CSV per node named after its
            ' text.
            If UBound(Nodes_Selektiert, 1) > 1 Then
                ' Export for all node selected -> folder dialog
                If Letzter_Pfad <> "" Then
                    Me.FolderBrowserDialog1.SelectedPath = Letzter_Pfad
                End If
                If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim path As String
                    path = FolderBrowserDialog1.SelectedPath
                    Letzter_Pfad = FolderBrowserDialog1.SelectedPath
                    Dim dateiname As String
                    For Sch As Integer = 0 To UBound(Nodes_Selektiert, 1) - 1
                        dateiname = Nodes_Selektiert(Sch).Text
                        ' The folder from the dialog has no trailing separator, so "\" is added
                        ' before CSV_file_erstellen appends the name and ".csv".
                        CSV_file_erstellen(path & "\", dateiname, Nodes_Selektiert(Sch), Mag_in, Wert_als_Speichern)

                    Next
                    Exit Sub
                End If
            Else
                ' Export for spezifik node selected -> Save file dialog
                SaveFileDialog1.FileName = Nodes_Selektiert(0).Text
                ' The filter is set only in this branch, so the save dialog offers CSV files for a
                ' single export.
                SaveFileDialog1.Filter = "export (*.csv)|*.csv"
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim dateiname, path As String
                    dateiname = nur_FileName(SaveFileDialog1.FileName)
                    path = Replace(SaveFileDialog1.FileName, dateiname, "")
                    ' ".csv" is stripped because CSV_file_erstellen appends it again; without this
                    ' the file would end in ".csv.csv".
                    dateiname = Replace(dateiname, ".csv", "")
                    Letzter_Pfad = path

                    CSV_file_erstellen(path, dateiname, Nodes_Selektiert(0), Mag_in, Wert_als_Speichern)

                End If
            End If
        End If
    End Sub

End Class
