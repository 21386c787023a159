Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_dBuV))
        Me.Bearbeite_Ergebniss_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.Bearbeite_Ergebniss_Daten_ToolStripMenuItem.Text = "modify results"
        '
        'ReduziereDatenpunkteToolStripMenuItem
        '
        Me.ReduziereDatenpunkteToolStripMenuItem.Name = "ReduziereDatenpunkteToolStripMenuItem"
        Me.ReduziereDatenpunkteToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.ReduziereDatenpunkteToolStripMenuItem.Text = "reduce data points"
        '
        'MathToolStripMenuItem
        '
        Me.MathToolStripMenuItem.Name = "MathToolStripMenuItem"
        Me.MathToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.MathToolStripMenuItem.Text = "Math"
        '
        'BerechneMitTransducerToolStripMenuItem
        '
        Me.BerechneMitTransducerToolStripMenuItem.Name = "BerechneMitTransducerToolStripMenuItem"
        Me.BerechneMitTransducerToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.BerechneMitTransducerToolStripMenuItem.Text = "calculate with transducer"
        '
        'calculate_max_hold_from_selected_results
        '
        Me.calculate_max_hold_from_selected_results.Name = "calculate_max_hold_from_selected_results"
        Me.calculate_max_hold_from_selected_results.Size = New System.Drawing.Size(321, 22)
        Me.calculate_max_hold_from_selected_results.Text = "calculate max hold from selected results"
        '
        'CalculateDToolStripMenuItem
        '
        Me.CalculateDToolStripMenuItem.Name = "CalculateDToolStripMenuItem"
        Me.CalculateDToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.CalculateDToolStripMenuItem.Text = "calculate damping requirement from Limit line"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(318, 6)
        '
        'Invers_FFT_ToolStripMenuItem
        '
        Me.Invers_FFT_ToolStripMenuItem.Name = "Invers_FFT_ToolStripMenuItem"
        Me.Invers_FFT_ToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.Invers_FFT_ToolStripMenuItem.Text = "invers FFT, only for single shot"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(318, 6)
        '
        'CopyLinePropertiesFromFirstToAllToolStripMenuItem
        '
        Me.CopyLinePropertiesFromFirstToAllToolStripMenuItem.Name = "CopyLinePropertiesFromFirstToAllToolStripMenuItem"
        Me.CopyLinePropertiesFromFirstToAllToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.CopyLinePropertiesFromFirstToAllToolStripMenuItem.Text = "copy line properties from first to all"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(179, 6)
        '
        'peak_werte_on_ToolStripMenuItem
        '
        Me.peak_werte_on_ToolStripMenuItem.Name = "peak_werte_on_ToolStripMenuItem"
        Me.peak_werte_on_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.peak_werte_on_ToolStripMenuItem.Text = "peak- werte on"
        '
        'avg_werte_on_ToolStripMenuItem
        '
        Me.avg_werte_on_ToolStripMenuItem.Name = "avg_werte_on_ToolStripMenuItem"
        Me.avg_werte_on_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.avg_werte_on_ToolStripMenuItem.Text = "avg- werte off"
        '
        'quasipeak_werte_on_ToolStripMenuItem
        '
        Me.quasipeak_werte_on_ToolStripMenuItem.Name = "quasipeak_werte_on_ToolStripMenuItem"
        Me.quasipeak_werte_on_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.quasipeak_werte_on_ToolStripMenuItem.Text = "quasipeak- werte off"
        '
        'rms_werte_on_ToolStripMenuItem
        '
        Me.rms_werte_on_ToolStripMenuItem.Name = "rms_werte_on_ToolStripMenuItem"
        Me.rms_werte_on_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.rms_werte_on_ToolStripMenuItem.Text = "rms- werte off"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(179, 6)
        '
        'Export_ToolStripMenuItem28
        '
        Me.Export_ToolStripMenuItem28.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem, Me.Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem, Me.FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem, Me.Export_Freq_MAG_Phase_DataToolStripMenuItem, Me.Export_Freq_RE_IM_DataToolStripMenuItem, Me.ToolStripSeparator27, Me.ToLTSpiceBToolStripMenuItem, Me.diskrete_Quellen_paralell_ToolStripMenuItem1, Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem, Me.ToolStripSeparator28, Me.ToTransducerFileToolStripMenuItem})
        Me.Export_ToolStripMenuItem28.Name = "Export_ToolStripMenuItem28"
        Me.Export_ToolStripMenuItem28.Size = New System.Drawing.Size(182, 22)
        Me.Export_ToolStripMenuItem28.Text = "Export"
        '
        'Export_Freq_MAG_Phase_DataToolStripMenuItem
        '
        Me.Export_Freq_MAG_Phase_DataToolStripMenuItem.Name = "Export_Freq_MAG_Phase_DataToolStripMenuItem"
        Me.Export_Freq_MAG_Phase_DataToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.Export_Freq_MAG_Phase_DataToolStripMenuItem.Text = "to CSV Data {V} :  Freq< ; >MAG< ; >Phase"
        Me.Export_Freq_MAG_Phase_DataToolStripMenuItem.Visible = False
        '
        'Export_Freq_RE_IM_DataToolStripMenuItem
        '
        Me.Export_Freq_RE_IM_DataToolStripMenuItem.Name = "Export_Freq_RE_IM_DataToolStripMenuItem"
        Me.Export_Freq_RE_IM_DataToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.Export_Freq_RE_IM_DataToolStripMenuItem.Text = "to CSV Data {V} :  Freq< ; >RE< ; >IM"
        Me.Export_Freq_RE_IM_DataToolStripMenuItem.Visible = False
        '
        'FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem
        '
        Me.FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem.Name = "FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem"
        Me.FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem.Text = "to CSV Data {V} :  Freq< ; >Peak< ; >Avg< ; >QPeak< ; >RMS"
        Me.FromCSVDataFreqPeakAvgQPeakRMSToolStripMenuItem.Visible = False
        '
        'Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem
        '
        Me.Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem.Name = "Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem"
        Me.Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem.Text = "to CSV Data {dBuV} :  Freq< ; >MAG< ; >Phase"
        Me.Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem.Visible = False
        '
        'Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem
        '
        Me.Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem.Name = "Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem"
        Me.Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem.Text = "to CSV Data {dBuV} :  Freq< ; >Peak< ; >Avg< ; >QPeak< ; >RMS"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(411, 6)
        '
        'ToLTSpiceBToolStripMenuItem
        '
        Me.ToLTSpiceBToolStripMenuItem.Name = "ToLTSpiceBToolStripMenuItem"
        Me.ToLTSpiceBToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.ToLTSpiceBToolStripMenuItem.Text = "to LT- Spice :  f- Source for AC- simulation"
        '
        'diskrete_Quellen_paralell_ToolStripMenuItem1
        '
        Me.diskrete_Quellen_paralell_ToolStripMenuItem1.Name = "diskrete_Quellen_paralell_ToolStripMenuItem1"
        Me.diskrete_Quellen_paralell_ToolStripMenuItem1.Size = New System.Drawing.Size(414, 22)
        Me.diskrete_Quellen_paralell_ToolStripMenuItem1.Text = "to LT- Spice :  f- Source for TD- simulation"
        '
        'ToLTSpiceDataForPlotSettingsToolStripMenuItem
        '
        Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem.Name = "ToLTSpiceDataForPlotSettingsToolStripMenuItem"
        Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem.Text = "to LT- Spice : data for plot settings"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(411, 6)
        '
        'ToTransducerFileToolStripMenuItem
        '
        Me.ToTransducerFileToolStripMenuItem.Name = "ToTransducerFileToolStripMenuItem"
        Me.ToTransducerFileToolStripMenuItem.Size = New System.Drawing.Size(414, 22)
        Me.ToTransducerFileToolStripMenuItem.Text = "to transducer file"
        '
        'Import_ToolStripMenuItem1
        '
        Me.Import_ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SimpleCsvDataToolStripMenuItem, Me.MeasurementReceiverToolStripMenuItem, Me.CSTDataFromClipboardToolStripMenuItem})
        Me.Import_ToolStripMenuItem1.Name = "Import_ToolStripMenuItem1"
        Me.Import_ToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.Import_ToolStripMenuItem1.Text = "Import"
        '
        'SimpleCsvDataToolStripMenuItem
        '
        Me.SimpleCsvDataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromCSVDataFreqMAGPeakToolStripMenuItem, Me.import_Freq_MAG_Phase_DataToolStripMenuItem})
        Me.SimpleCsvDataToolStripMenuItem.Name = "SimpleCsvDataToolStripMenuItem"
        Me.SimpleCsvDataToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.SimpleCsvDataToolStripMenuItem.Text = "simple csv data"
        '
        'import_Freq_MAG_Phase_DataToolStripMenuItem
        '
        Me.import_Freq_MAG_Phase_DataToolStripMenuItem.Name = "import_Freq_MAG_Phase_DataToolStripMenuItem"
        Me.import_Freq_MAG_Phase_DataToolStripMenuItem.Size = New System.Drawing.Size(390, 22)
        Me.import_Freq_MAG_Phase_DataToolStripMenuItem.Text = "from CSV Data :  Freq< ; >MAG< ; >Phase"
        '
        'FromCSVDataFreqMAGPeakToolStripMenuItem
        '
        Me.FromCSVDataFreqMAGPeakToolStripMenuItem.Name = "FromCSVDataFreqMAGPeakToolStripMenuItem"
        Me.FromCSVDataFreqMAGPeakToolStripMenuItem.Size = New System.Drawing.Size(390, 22)
        Me.FromCSVDataFreqMAGPeakToolStripMenuItem.Text = "from CSV Data :  Freq< ; >Peak< ; >Avg< ; >QPeak< ; >RMS"
        '
        'MeasurementReceiverToolStripMenuItem
        '
        Me.MeasurementReceiverToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.import_measurement_receiver_ESL3, Me.import_measurement_receiver_software_EMC32})
        Me.MeasurementReceiverToolStripMenuItem.Name = "MeasurementReceiverToolStripMenuItem"
        Me.MeasurementReceiverToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.MeasurementReceiverToolStripMenuItem.Text = "measurement receiver"
        '
        'import_measurement_receiver_ESL3
        '
        Me.import_measurement_receiver_ESL3.Name = "import_measurement_receiver_ESL3"
        Me.import_measurement_receiver_ESL3.Size = New System.Drawing.Size(279, 22)
        Me.import_measurement_receiver_ESL3.Text = "measurement receiver ESL3"
        '
        'import_measurement_receiver_software_EMC32
        '
        Me.import_measurement_receiver_software_EMC32.Name = "import_measurement_receiver_software_EMC32"
        Me.import_measurement_receiver_software_EMC32.Size = New System.Drawing.Size(279, 22)
        Me.import_measurement_receiver_software_EMC32.Text = "measurement receiver software EMC32"
        '
        'CSTDataFromClipboardToolStripMenuItem
        '
        Me.CSTDataFromClipboardToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSTData_dB_FromClipboardToolStripMenuItem, Me.CSTData_dBuV_FromClipboardToolStripMenuItem})
        Me.CSTDataFromClipboardToolStripMenuItem.Name = "CSTDataFromClipboardToolStripMenuItem"
        Me.CSTDataFromClipboardToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CSTDataFromClipboardToolStripMenuItem.Text = "CST data from clipboard"
        '
        'CSTData_dB_FromClipboardToolStripMenuItem
        '
        Me.CSTData_dB_FromClipboardToolStripMenuItem.Name = "CSTData_dB_FromClipboardToolStripMenuItem"
        Me.CSTData_dB_FromClipboardToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.CSTData_dB_FromClipboardToolStripMenuItem.Text = "from CST Data in dB from Clipboard"
        '
        'CSTData_dBuV_FromClipboardToolStripMenuItem
        '
        Me.CSTData_dBuV_FromClipboardToolStripMenuItem.Name = "CSTData_dBuV_FromClipboardToolStripMenuItem"
        Me.CSTData_dBuV_FromClipboardToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.CSTData_dBuV_FromClipboardToolStripMenuItem.Text = "from CST Data in dBuV from Clipboard"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(179, 6)
        '
        'lösche_Ergebniss_Daten_ToolStripMenuItem
        '
        Me.lösche_Ergebniss_Daten_ToolStripMenuItem.Name = "lösche_Ergebniss_Daten_ToolStripMenuItem"
        Me.lösche_Ergebniss_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.lösche_Ergebniss_Daten_ToolStripMenuItem.Text = "delete fdd file"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem29.Text = "ToolStripMenuItem9"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "add_16x16.gif")
        Me.ImageList1.Images.SetKeyName(1, "delete_16x16.gif")
        Me.ImageList1.Images.SetKeyName(2, "redo2_16x16.gif")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Grenzwerte_dBuV_ContextMenuStrip
        '
        Me.Grenzwerte_dBuV_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.öffner_Grenzwert_Daten_ToolStripMenuItem, Me.speicher_Grenzwert_linie_ToolStripMenuItem6, Me.ToolStripSeparator9, Me.Erstellen_eines_Grenzwertes_ToolStripMenuItem, Me.edit_show_Grenzwert_Linie_ToolStripMenuItem, Me.ToolStripSeparator11, Me.ToolStripMenuItem10, Me.ToolStripSeparator26, Me.berechne_min_Grenzwert_Linie_ToolStripMenuItem, Me.ToolStripSeparator10, Me.Lösche_Grenzwert_Linie_ToolStripMenuItem, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem16})
        Me.Grenzwerte_dBuV_ContextMenuStrip.Name = "Zeitsignale_dBuV_ContextMenuStrip"
        Me.Grenzwerte_dBuV_ContextMenuStrip.Size = New System.Drawing.Size(314, 248)
        '
        'öffner_Grenzwert_Daten_ToolStripMenuItem
        '
        Me.öffner_Grenzwert_Daten_ToolStripMenuItem.Name = "öffner_Grenzwert_Daten_ToolStripMenuItem"
        Me.öffner_Grenzwert_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.öffner_Grenzwert_Daten_ToolStripMenuItem.Text = "open limit file"
        '
        'speicher_Grenzwert_linie_ToolStripMenuItem6
        '
        Me.speicher_Grenzwert_linie_ToolStripMenuItem6.Name = "speicher_Grenzwert_linie_ToolStripMenuItem6"
        Me.speicher_Grenzwert_linie_ToolStripMenuItem6.Size = New System.Drawing.Size(313, 22)
        Me.speicher_Grenzwert_linie_ToolStripMenuItem6.Text = "save limit file"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(310, 6)
        '
        'Erstellen_eines_Grenzwertes_ToolStripMenuItem
        '
        Me.Erstellen_eines_Grenzwertes_ToolStripMenuItem.Name = "Erstellen_eines_Grenzwertes_ToolStripMenuItem"
        Me.Erstellen_eines_Grenzwertes_ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.Erstellen_eines_Grenzwertes_ToolStripMenuItem.Text = "new limit line"
        '
        'edit_show_Grenzwert_Linie_ToolStripMenuItem
        '
        Me.edit_show_Grenzwert_Linie_ToolStripMenuItem.Name = "edit_show_Grenzwert_Linie_ToolStripMenuItem"
        Me.edit_show_Grenzwert_Linie_ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.edit_show_Grenzwert_Linie_ToolStripMenuItem.Text = "edit  limit line data"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(310, 6)
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem1})
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(313, 22)
        Me.ToolStripMenuItem10.Text = "Export"
        '
        'ToLTSpiceDataForPlotSettingsToolStripMenuItem1
        '
        Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem1.Name = "ToLTSpiceDataForPlotSettingsToolStripMenuItem1"
        Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem1.Size = New System.Drawing.Size(253, 22)
        Me.ToLTSpiceDataForPlotSettingsToolStripMenuItem1.Text = "to LT- Spice : data for plot settings"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(310, 6)
        '
        'berechne_min_Grenzwert_Linie_ToolStripMenuItem
        '
        Me.berechne_min_Grenzwert_Linie_ToolStripMenuItem.Name = "berechne_min_Grenzwert_Linie_ToolStripMenuItem"
        Me.berechne_min_Grenzwert_Linie_ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.berechne_min_Grenzwert_Linie_ToolStripMenuItem.Text = "calculate worst case limit from selected limits"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(310, 6)
        '
        'Lösche_Grenzwert_Linie_ToolStripMenuItem
        '
        Me.Lösche_Grenzwert_Linie_ToolStripMenuItem.Name = "Lösche_Grenzwert_Linie_ToolStripMenuItem"
        Me.Lösche_Grenzwert_Linie_ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.Lösche_Grenzwert_Linie_ToolStripMenuItem.Text = "delete limit line"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(313, 22)
        Me.ToolStripMenuItem11.Text = "ToolStripMenuItem8"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(313, 22)
        Me.ToolStripMenuItem12.Text = "ToolStripMenuItem9"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(313, 22)
        Me.ToolStripMenuItem16.Text = "ToolStripMenuItem10"
        '
        'Container_dBuV_rechts_click_picture_Box_ZeitSignal_ContextMenuStrip
        '
        Me.Container_dBuV_rechts_click_picture_Box_ZeitSignal_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal, Me.ToolStripSeparator12, Me.autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal, Me.autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal, Me.autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal, Me.ToolStripSeparator13, Me.marker_ToolStripMenuItem_dBuV_Zeitsignal, Me.delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal, Me.ToolStripSeparator14, Me.CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal, Me.SaveToFileToolStripMenuItem_ZeitSignal})
        Me.Container_dBuV_rechts_click_picture_Box_ZeitSignal_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_dBuV_rechts_click_picture_Box_ZeitSignal_ContextMenuStrip.Size = New System.Drawing.Size(168, 198)
        '
        'ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal
        '
        Me.ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Name = "ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal"
        Me.ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Size = New System.Drawing.Size(167, 22)
        Me.ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Text = "data points on"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(164, 6)
        '
        'autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal
        '
        Me.autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal.Name = "autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal"
        Me.autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal.Text = "auto scale x,y"
        '
        'autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal
        '
        Me.autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal.Name = "autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal"
        Me.autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal.Text = "auto scale x"
        '
        'autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal
        '
        Me.autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal.Name = "autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal"
        Me.autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal.Text = "auto scale y"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(164, 6)
        '
        'marker_ToolStripMenuItem_dBuV_Zeitsignal
        '
        Me.marker_ToolStripMenuItem_dBuV_Zeitsignal.Name = "marker_ToolStripMenuItem_dBuV_Zeitsignal"
        Me.marker_ToolStripMenuItem_dBuV_Zeitsignal.Size = New System.Drawing.Size(167, 22)
        Me.marker_ToolStripMenuItem_dBuV_Zeitsignal.Text = "cursor on"
        '
        'delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal
        '
        Me.delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal.Name = "delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal"
        Me.delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal.Size = New System.Drawing.Size(167, 22)
        Me.delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal.Text = "delete all marker"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(164, 6)
        '
        'CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal
        '
        Me.CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal.Name = "CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal"
        Me.CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal.Size = New System.Drawing.Size(167, 22)
        Me.CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal.Text = "copy to clipboard"
        '
        'SaveToFileToolStripMenuItem_ZeitSignal
        '
        Me.SaveToFileToolStripMenuItem_ZeitSignal.Name = "SaveToFileToolStripMenuItem_ZeitSignal"
        Me.SaveToFileToolStripMenuItem_ZeitSignal.Size = New System.Drawing.Size(167, 22)
        Me.SaveToFileToolStripMenuItem_ZeitSignal.Text = "save to file"
        '
        'Container_dBuV_rechts_click_picture_Box_Ergebnisse_ContextMenuStrip
        '
        Me.Container_dBuV_rechts_click_picture_Box_Ergebnisse_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse, Me.ToolStripSeparator15, Me.autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse, Me.autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse, Me.autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse, Me.ToolStripSeparator16, Me.marker_ToolStripMenuItem_dBuV_Ergebnisse, Me.delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse, Me.ToolStripSeparator17, Me.peak_werte_on_über_Box_ToolStripMenuItem, Me.avg_werte_on_über_Box_ToolStripMenuItem, Me.quasipeak_werte_on_über_Box_ToolStripMenuItem, Me.rms_werte_on_über_Box_ToolStripMenuItem, Me.ToolStripSeparator19, Me.CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse, Me.SaveToFileToolStripMenuItem_Ergebnis})
        Me.Container_dBuV_rechts_click_picture_Box_Ergebnisse_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_dBuV_rechts_click_picture_Box_Ergebnisse_ContextMenuStrip.Size = New System.Drawing.Size(183, 292)
        '
        'ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse
        '
        Me.ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Name = "ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse"
        Me.ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Size = New System.Drawing.Size(182, 22)
        Me.ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse.Text = "data points on"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(179, 6)
        '
        'autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse
        '
        Me.autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse.Name = "autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse"
        Me.autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse.Size = New System.Drawing.Size(182, 22)
        Me.autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse.Text = "auto scale x,y"
        '
        'autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse
        '
        Me.autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse.Name = "autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse"
        Me.autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse.Size = New System.Drawing.Size(182, 22)
        Me.autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse.Text = "auto scale x"
        '
        'autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse
        '
        Me.autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse.Name = "autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse"
        Me.autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse.Size = New System.Drawing.Size(182, 22)
        Me.autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse.Text = "auto scale y"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(179, 6)
        '
        'marker_ToolStripMenuItem_dBuV_Ergebnisse
        '
        Me.marker_ToolStripMenuItem_dBuV_Ergebnisse.Name = "marker_ToolStripMenuItem_dBuV_Ergebnisse"
        Me.marker_ToolStripMenuItem_dBuV_Ergebnisse.Size = New System.Drawing.Size(182, 22)
        Me.marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "cursor on"
        '
        'delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse
        '
        Me.delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse.Name = "delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse"
        Me.delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse.Size = New System.Drawing.Size(182, 22)
        Me.delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse.Text = "delete all marker"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(179, 6)
        '
        'peak_werte_on_über_Box_ToolStripMenuItem
        '
        Me.peak_werte_on_über_Box_ToolStripMenuItem.Name = "peak_werte_on_über_Box_ToolStripMenuItem"
        Me.peak_werte_on_über_Box_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.peak_werte_on_über_Box_ToolStripMenuItem.Text = "peak- werte on"
        '
        'avg_werte_on_über_Box_ToolStripMenuItem
        '
        Me.avg_werte_on_über_Box_ToolStripMenuItem.Name = "avg_werte_on_über_Box_ToolStripMenuItem"
        Me.avg_werte_on_über_Box_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.avg_werte_on_über_Box_ToolStripMenuItem.Text = "avg- werte on"
        '
        'quasipeak_werte_on_über_Box_ToolStripMenuItem
        '
        Me.quasipeak_werte_on_über_Box_ToolStripMenuItem.Name = "quasipeak_werte_on_über_Box_ToolStripMenuItem"
        Me.quasipeak_werte_on_über_Box_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.quasipeak_werte_on_über_Box_ToolStripMenuItem.Text = "quasipeak- werte off"
        '
        'rms_werte_on_über_Box_ToolStripMenuItem
        '
        Me.rms_werte_on_über_Box_ToolStripMenuItem.Name = "rms_werte_on_über_Box_ToolStripMenuItem"
        Me.rms_werte_on_über_Box_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.rms_werte_on_über_Box_ToolStripMenuItem.Text = "rms- werte off"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(179, 6)
        '
        'CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse
        '
        Me.CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse.Name = "CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse"
        Me.CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse.Size = New System.Drawing.Size(182, 22)
        Me.CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse.Text = "copy to clipboard"
        '
        'SaveToFileToolStripMenuItem_Ergebnis
        '
        Me.SaveToFileToolStripMenuItem_Ergebnis.Name = "SaveToFileToolStripMenuItem_Ergebnis"
        Me.SaveToFileToolStripMenuItem_Ergebnis.Size = New System.Drawing.Size(182, 22)
        Me.SaveToFileToolStripMenuItem_Ergebnis.Text = "save to file"
        '
        'Container_dBuV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1284, 749)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Container_dBuV"
        Me.Text = "virtueller Meßempfänger"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.f_Source_for_TD_simulation.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.f_Source_for_AC_simulation.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.Berechne_Damping_Panel.ResumeLayout(False)
        Me.Berechne_Damping_Panel.PerformLayout()
        Me.repeat_Zeit_Signal_Panel5.ResumeLayout(False)
        Me.repeat_Zeit_Signal_Panel5.PerformLayout()
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.ResumeLayout(False)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.PerformLayout()
        Me.Reduziere_Daren_Ergebniss_Panel.ResumeLayout(False)
        Me.Reduziere_Daren_Ergebniss_Panel.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.re_Sample_Zeit_Daten_Panel5.ResumeLayout(False)
        Me.re_Sample_Zeit_Daten_Panel5.PerformLayout()
        Me.GroupBox_eigenschaften_Signal.ResumeLayout(False)
        Me.GroupBox_eigenschaften_Signal.PerformLayout()
        Me.filter_Zeit_Daten_Panel5.ResumeLayout(False)
        Me.filter_Zeit_Daten_Panel5.PerformLayout()
        Me.rauschen_hinzu_Zeit_Signal_Panel5.ResumeLayout(False)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.schneide_Zeit_Signal_Panel5.ResumeLayout(False)
        Me.schneide_Zeit_Signal_Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Single_Shot_Panel.ResumeLayout(False)
        Me.Single_Shot_Panel.PerformLayout()
        Me.Transducer_Panel.ResumeLayout(False)
        Me.Transducer_Panel.PerformLayout()
        CType(Me.open_Transducer_file_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dBuV_Einstellungen_Simulation_Panel.ResumeLayout(False)
        Me.more_user_settings_GroupBox.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.ResumeLayout(False)
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.PerformLayout()
        Me.setting_for_FFT_GroupBox.ResumeLayout(False)
        Me.setting_for_FFT_GroupBox.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.ResumeLayout(False)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.ResumeLayout(False)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.PerformLayout()
        Me.Knoten_Eigenschaften_Panel_Zeit.ResumeLayout(False)
        Me.Knoten_Eigenschaften_Panel_Zeit.PerformLayout()
        Me.Scan_Tabelle_Panel.ResumeLayout(False)
        Me.Scan_Tabelle_Panel.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scan_rechts_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scan_links_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox_dBuV_clipboard_Zeitdaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_dBuV_Zeitdaten_Marker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_dBuV_Zeitdaten_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_dBuV_Zeitdaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dBuV_Settings_Zeitdaten_GroupBox.ResumeLayout(False)
        Me.dBuV_Settings_Zeitdaten_GroupBox.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox_dbuV_Ergebnisse_clipboard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.show_FFT_Windows_Panel.ResumeLayout(False)
        Me.FFT_Window_gugenPanel.ResumeLayout(False)
        Me.FFT_Window_gugenPanel.PerformLayout()
        CType(Me.show_FFT_Window_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dBuV_Settings_Ergebnisse_GroupBox.ResumeLayout(False)
        Me.dBuV_Settings_Ergebnisse_GroupBox.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox_dBuV_Ergebnisse_Marker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_dBuV_Ergebnisse_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_dBuV_Ergebnisse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Nachrichten_Panel_links.ResumeLayout(False)
        Me.Nachrichten_Panel_links.PerformLayout()
        Me.Nachrichten_Panel.ResumeLayout(False)
        Me.Nachrichten_Panel.PerformLayout()
        Me.Nachrichten_ToolStrip.ResumeLayout(False)
        Me.Nachrichten_ToolStrip.PerformLayout()
        Me.Zeitsignale_dBuV_ContextMenuStrip.ResumeLayout(False)
        Me.Simulations_Setting_dBuV_ContextMenuStrip.ResumeLayout(False)
        Me.Ergebnisse_dBuV_ContextMenuStrip.ResumeLayout(False)
        Me.Grenzwerte_dBuV_ContextMenuStrip.ResumeLayout(False)
        Me.Container_dBuV_rechts_click_picture_Box_ZeitSignal_ContextMenuStrip.ResumeLayout(False)
        Me.Container_dBuV_rechts_click_picture_Box_Ergebnisse_ContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
