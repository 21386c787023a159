Partial Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_S_Parameter))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TreeView_S_parameter = New System.Windows.Forms.TreeView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Filter_Data_Panel = New System.Windows.Forms.Panel
        Me.Filter_Data_number_of_points_TextBox = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Filter_ComboBox = New System.Windows.Forms.ComboBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.start_Filter_Daten_Button = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.Button10 = New System.Windows.Forms.Button
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Filter_End_f_TextBox = New System.Windows.Forms.TextBox
        Me.Filter_Start_f_TextBox = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.S_Parameter_Filter_Show_Panel = New System.Windows.Forms.Panel
        Me.S_Parameter_Help_Show_Filter_Button = New System.Windows.Forms.Button
        Me.maximale_Anzeige_S_Parameter_TextBox = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.S_Parameter_Show_Filter_Parameter_Button = New System.Windows.Forms.Button
        Me.Knoten_For_S = New System.Windows.Forms.Label
        Me.Y_filter_S_Parameter_TextBox = New System.Windows.Forms.TextBox
        Me.X_filter_S_Parameter_TextBox = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.RLC_VektorFit_Settings_Panel = New System.Windows.Forms.Panel
        Me.Button_Solver_Fit_Settings = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label_F_max = New System.Windows.Forms.Label
        Me.Label_F_min = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.TextBox_F_Ende = New System.Windows.Forms.TextBox
        Me.TextBox_F_Start = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Start_Fit_Manuel_Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Fit_auf_Y_RadioButton = New System.Windows.Forms.RadioButton
        Me.Anzahl_der_Pole_TextBox = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox = New System.Windows.Forms.CheckBox
        Me.Speicher_Nach_Test_TextBox = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Stop_RLC_VektorFit = New System.Windows.Forms.Button
        Me.Start_RLC_VektorFit = New System.Windows.Forms.Button
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox = New System.Windows.Forms.CheckBox
        Me.RLC_VektorFit_error_threshold_TextBox = New System.Windows.Forms.TextBox
        Me.RLC_VektorFit_Max_Iteration_TextBox = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Impedance_Model_Eigenschaften_Panel = New System.Windows.Forms.Panel
        Me.Impedance_Welche_Quelle_Label = New System.Windows.Forms.Label
        Me.Speicher_Impedance_Model = New System.Windows.Forms.Button
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Impedance_fStop_TextBox = New System.Windows.Forms.TextBox
        Me.Impedance_fStart_TextBox = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Knoten_Eigenschaften_Panel = New System.Windows.Forms.Panel
        Me.Label_Array_Size = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel_Linien_Farbe = New System.Windows.Forms.Panel
        Me.CbBox_Linien_Art = New System.Windows.Forms.ComboBox
        Me.CbBox_Linien_Staerke = New System.Windows.Forms.ComboBox
        Me.Label_Pfad_der_Linie = New System.Windows.Forms.Label
        Me.Label_Text_der_Linie = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label_Art_der_Linie = New System.Windows.Forms.Label
        Me.Label_Staerke_der_Linie = New System.Windows.Forms.Label
        Me.Label_Farbe_der_Linie = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Lbl_Ausgewaehlter_Knoten = New System.Windows.Forms.Label
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften = New System.Windows.Forms.Label
        Me.AC_Model_Eigenschaften_Panel = New System.Windows.Forms.Panel
        Me.S_Parameter_Help_AC_Quellen_Button = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Speicher_AC_Model_E_Quellen = New System.Windows.Forms.Button
        Me.Welche_Quelle_Label = New System.Windows.Forms.Label
        Me.ComboBox_mtol_fft = New System.Windows.Forms.ComboBox
        Me.ComboBox_window_fft = New System.Windows.Forms.ComboBox
        Me.ComboBox1_nfft = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.AC_fStop_TextBox = New System.Windows.Forms.TextBox
        Me.AC_fStart_TextBox = New System.Windows.Forms.TextBox
        Me.AC_fStopLabel = New System.Windows.Forms.Label
        Me.AC_fStart_Label = New System.Windows.Forms.Label
        Me.RLC_Model_Eigenschaften_Panel = New System.Windows.Forms.Panel
        Me.TxT_RLC_Status = New System.Windows.Forms.TextBox
        Me.start_RLC_Button_n_Port = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.RLC_fStop_TextBox = New System.Windows.Forms.TextBox
        Me.TextBox_AVG_Faktor = New System.Windows.Forms.TextBox
        Me.RLC_fStart_TextBox = New System.Windows.Forms.TextBox
        Me.CheckBox_AVG_Filter_on_off = New System.Windows.Forms.CheckBox
        Me.fStopLabel = New System.Windows.Forms.Label
        Me.fStart_Label = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TXT_Box_DatenPunkte = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.RLC_setze_Fstart_Fstop_auf_min_max_Button = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox_2Port_shunt_gemessen = New System.Windows.Forms.CheckBox
        Me.CheckBox_lösche_tmp_ordner = New System.Windows.Forms.CheckBox
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.Button11 = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox_S_Parameter_clipboard = New System.Windows.Forms.PictureBox
        Me.PictureBox_S_Parameter_Marker = New System.Windows.Forms.PictureBox
        Me.PictureBox_S_Parameter_Legende = New System.Windows.Forms.PictureBox
        Me.Panel_for_Settings = New System.Windows.Forms.Panel
        Me.GroupBox_S_par_Phase = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.RadioButton_Log_Phase_S_Parameter = New System.Windows.Forms.RadioButton
        Me.RadioButton_Lin_Phase_S_Parameter = New System.Windows.Forms.RadioButton
        Me.TextBox_Phase_Max_S_Parameter = New System.Windows.Forms.TextBox
        Me.TextBox_Phase_Min_S_Parameter = New System.Windows.Forms.TextBox
        Me.GroupBox_S_par_Frequenz = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.RadioButton_X_Achse_Log_S_Parameter = New System.Windows.Forms.RadioButton
        Me.RadioButton_X_Achse_Lin_S_Parameter = New System.Windows.Forms.RadioButton
        Me.TextBox_Frequenz_Max_S_Parameter = New System.Windows.Forms.TextBox
        Me.TextBox_Frequenz_Min_S_Parameter = New System.Windows.Forms.TextBox
        Me.GroupBox_S_par_Mag = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.RadioButton_log_Mag_S_Parameter = New System.Windows.Forms.RadioButton
        Me.RadioButton_lin_Mag_S_Parameter = New System.Windows.Forms.RadioButton
        Me.TextBox_Mag_Max_S_Parameter = New System.Windows.Forms.TextBox
        Me.TextBox_Mag_Min_S_Parameter = New System.Windows.Forms.TextBox
        Me.Panel_for_PictureBoxen = New System.Windows.Forms.Panel
        Me.PictureBox_Phase_S_Parameter = New System.Windows.Forms.PictureBox
        Me.PictureBox_Mag_S_Parameter = New System.Windows.Forms.PictureBox
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.Anzeige_RE_IM_ToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.Button9 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Nachrichten_Panel = New System.Windows.Forms.Panel
        Me.Nachrichten_ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.Nachrichten_ListView_S_Par = New System.Windows.Forms.ListView
        Me.Nachrichten_Panel_links = New System.Windows.Forms.Panel
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.lbl_Fortschritt_S_Parameter = New System.Windows.Forms.Label
        Me.ProgressBar_S_Parameter = New System.Windows.Forms.ProgressBar
        Me.TextBox_S_Parameter_TMP = New System.Windows.Forms.TextBox
        Me.TBox_RLC_ASY_File = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.S_Parameter_ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.open_file_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.save_file_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.import_special_data_format = New System.Windows.Forms.ToolStripMenuItem
        Me.MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Import_CST_Spezial_DalvoTra = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.EigenschaftenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Math = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Filter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Berechne_S_ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Berechne_Z_ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Berechne_Y_ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Berechne_h_ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Berechne_ABCD_ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Berechne_RL_ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromYParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromZParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Berechne_RC_ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromYParameterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FromZParameterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.QuellenModelFürSpiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EQuelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HQuelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RLCModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PortHybridModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteSParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowDataPointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.autoscale_x_y_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.autoscale_x_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.autoscale_y_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.marker_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.delete_all_marker_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.S_Parameter_ContextMenu_UnterKnoten = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SkinModel4LadderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImpedanceModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SchreibeTestDatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ErstelleTestDatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeicherRLCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowVecFitDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.new_ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.open_File_ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.speicher_File_ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.S_Parameter_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip_just_for_view = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.EsportDataToCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToCSVfreqToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToCSVDataFreqMAGPhaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToCSVDataFreqHzMAGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToCSVDataFreqHzMAGPhaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Filter_Data_Panel.SuspendLayout()
        Me.S_Parameter_Filter_Show_Panel.SuspendLayout()
        Me.RLC_VektorFit_Settings_Panel.SuspendLayout()
        Me.Impedance_Model_Eigenschaften_Panel.SuspendLayout()
        Me.Knoten_Eigenschaften_Panel.SuspendLayout()
        Me.AC_Model_Eigenschaften_Panel.SuspendLayout()
        Me.RLC_Model_Eigenschaften_Panel.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox_S_Parameter_clipboard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_S_Parameter_Marker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_S_Parameter_Legende, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_for_Settings.SuspendLayout()
        Me.GroupBox_S_par_Phase.SuspendLayout()
        Me.GroupBox_S_par_Frequenz.SuspendLayout()
        Me.GroupBox_S_par_Mag.SuspendLayout()
        Me.Panel_for_PictureBoxen.SuspendLayout()
        CType(Me.PictureBox_Phase_S_Parameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Mag_S_Parameter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Nachrichten_Panel.SuspendLayout()
        Me.Nachrichten_ToolStrip.SuspendLayout()
        Me.Nachrichten_Panel_links.SuspendLayout()
        Me.S_Parameter_ContextMenu.SuspendLayout()
        Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip.SuspendLayout()
        Me.S_Parameter_ContextMenu_UnterKnoten.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ContextMenuStrip_just_for_view.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(1280, 718)
        Me.SplitContainer1.SplitterDistance = 380
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Size = New System.Drawing.Size(380, 718)
        Me.SplitContainer2.SplitterDistance = 289
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TreeView_S_parameter)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(380, 289)
        Me.Panel1.TabIndex = 0
        '
        'TreeView_S_parameter
        '
        Me.TreeView_S_parameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_S_parameter.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_S_parameter.Name = "TreeView_S_parameter"
        Me.TreeView_S_parameter.Size = New System.Drawing.Size(380, 289)
        Me.TreeView_S_parameter.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Filter_Data_Panel)
        Me.Panel2.Controls.Add(Me.S_Parameter_Filter_Show_Panel)
        Me.Panel2.Controls.Add(Me.RLC_VektorFit_Settings_Panel)
        Me.Panel2.Controls.Add(Me.Impedance_Model_Eigenschaften_Panel)
        Me.Panel2.Controls.Add(Me.Knoten_Eigenschaften_Panel)
        Me.Panel2.Controls.Add(Me.AC_Model_Eigenschaften_Panel)
        Me.Panel2.Controls.Add(Me.RLC_Model_Eigenschaften_Panel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(380, 426)
        Me.Panel2.TabIndex = 0
        '
        'Filter_Data_Panel
        '
        Me.Filter_Data_Panel.Controls.Add(Me.Filter_Data_number_of_points_TextBox)
        Me.Filter_Data_Panel.Controls.Add(Me.Label39)
        Me.Filter_Data_Panel.Controls.Add(Me.Filter_ComboBox)
        Me.Filter_Data_Panel.Controls.Add(Me.Button8)
        Me.Filter_Data_Panel.Controls.Add(Me.Panel10)
        Me.Filter_Data_Panel.Controls.Add(Me.start_Filter_Daten_Button)
        Me.Filter_Data_Panel.Controls.Add(Me.Label37)
        Me.Filter_Data_Panel.Controls.Add(Me.Button10)
        Me.Filter_Data_Panel.Controls.Add(Me.Label42)
        Me.Filter_Data_Panel.Controls.Add(Me.Label45)
        Me.Filter_Data_Panel.Controls.Add(Me.Filter_End_f_TextBox)
        Me.Filter_Data_Panel.Controls.Add(Me.Filter_Start_f_TextBox)
        Me.Filter_Data_Panel.Controls.Add(Me.Label46)
        Me.Filter_Data_Panel.Controls.Add(Me.Label47)
        Me.Filter_Data_Panel.Location = New System.Drawing.Point(90, 313)
        Me.Filter_Data_Panel.Name = "Filter_Data_Panel"
        Me.Filter_Data_Panel.Size = New System.Drawing.Size(136, 47)
        Me.Filter_Data_Panel.TabIndex = 10
        Me.Filter_Data_Panel.Visible = False
        '
        'Filter_Data_number_of_points_TextBox
        '
        Me.Filter_Data_number_of_points_TextBox.Location = New System.Drawing.Point(195, 187)
        Me.Filter_Data_number_of_points_TextBox.Name = "Filter_Data_number_of_points_TextBox"
        Me.Filter_Data_number_of_points_TextBox.Size = New System.Drawing.Size(57, 20)
        Me.Filter_Data_number_of_points_TextBox.TabIndex = 49
        Me.Filter_Data_number_of_points_TextBox.Text = "5"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(20, 191)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(169, 16)
        Me.Label39.TabIndex = 48
        Me.Label39.Text = "filter data number of points :"
        '
        'Filter_ComboBox
        '
        Me.Filter_ComboBox.FormattingEnabled = True
        Me.Filter_ComboBox.Items.AddRange(New Object() {"AVG"})
        Me.Filter_ComboBox.Location = New System.Drawing.Point(116, 83)
        Me.Filter_ComboBox.Name = "Filter_ComboBox"
        Me.Filter_ComboBox.Size = New System.Drawing.Size(145, 21)
        Me.Filter_ComboBox.TabIndex = 47
        Me.Filter_ComboBox.Text = "AVG"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.BackgroundImage = CType(resources.GetObject("Button8.BackgroundImage"), System.Drawing.Image)
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button8.Location = New System.Drawing.Point(125, 16)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(32, 32)
        Me.Button8.TabIndex = 46
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel10.Location = New System.Drawing.Point(6, 59)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(484, 2)
        Me.Panel10.TabIndex = 42
        '
        'start_Filter_Daten_Button
        '
        Me.start_Filter_Daten_Button.BackColor = System.Drawing.Color.White
        Me.start_Filter_Daten_Button.BackgroundImage = CType(resources.GetObject("start_Filter_Daten_Button.BackgroundImage"), System.Drawing.Image)
        Me.start_Filter_Daten_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.start_Filter_Daten_Button.Location = New System.Drawing.Point(34, 16)
        Me.start_Filter_Daten_Button.Name = "start_Filter_Daten_Button"
        Me.start_Filter_Daten_Button.Size = New System.Drawing.Size(32, 32)
        Me.start_Filter_Daten_Button.TabIndex = 41
        Me.start_Filter_Daten_Button.UseVisualStyleBackColor = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(20, 84)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(93, 16)
        Me.Label37.TabIndex = 25
        Me.Label37.Text = "filter data with :"
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(205, 131)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(96, 20)
        Me.Button10.TabIndex = 16
        Me.Button10.Text = "set min/max"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(156, 153)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(35, 13)
        Me.Label42.TabIndex = 15
        Me.Label42.Text = "[MHz]"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(156, 131)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(35, 13)
        Me.Label45.TabIndex = 14
        Me.Label45.Text = "[MHz]"
        '
        'Filter_End_f_TextBox
        '
        Me.Filter_End_f_TextBox.Location = New System.Drawing.Point(65, 150)
        Me.Filter_End_f_TextBox.Name = "Filter_End_f_TextBox"
        Me.Filter_End_f_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.Filter_End_f_TextBox.TabIndex = 13
        Me.Filter_End_f_TextBox.Text = "1000"
        '
        'Filter_Start_f_TextBox
        '
        Me.Filter_Start_f_TextBox.Location = New System.Drawing.Point(65, 128)
        Me.Filter_Start_f_TextBox.Name = "Filter_Start_f_TextBox"
        Me.Filter_Start_f_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.Filter_Start_f_TextBox.TabIndex = 12
        Me.Filter_Start_f_TextBox.Text = "0.01"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(20, 153)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(39, 13)
        Me.Label46.TabIndex = 11
        Me.Label46.Text = "f stop :"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(20, 131)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(39, 13)
        Me.Label47.TabIndex = 10
        Me.Label47.Text = "f start :"
        '
        'S_Parameter_Filter_Show_Panel
        '
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.S_Parameter_Help_Show_Filter_Button)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.maximale_Anzeige_S_Parameter_TextBox)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.Label38)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.Panel9)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.S_Parameter_Show_Filter_Parameter_Button)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.Knoten_For_S)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.Y_filter_S_Parameter_TextBox)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.X_filter_S_Parameter_TextBox)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.Label43)
        Me.S_Parameter_Filter_Show_Panel.Controls.Add(Me.Label44)
        Me.S_Parameter_Filter_Show_Panel.Location = New System.Drawing.Point(12, 380)
        Me.S_Parameter_Filter_Show_Panel.Name = "S_Parameter_Filter_Show_Panel"
        Me.S_Parameter_Filter_Show_Panel.Size = New System.Drawing.Size(57, 33)
        Me.S_Parameter_Filter_Show_Panel.TabIndex = 9
        Me.S_Parameter_Filter_Show_Panel.Visible = False
        '
        'S_Parameter_Help_Show_Filter_Button
        '
        Me.S_Parameter_Help_Show_Filter_Button.BackColor = System.Drawing.Color.White
        Me.S_Parameter_Help_Show_Filter_Button.BackgroundImage = CType(resources.GetObject("S_Parameter_Help_Show_Filter_Button.BackgroundImage"), System.Drawing.Image)
        Me.S_Parameter_Help_Show_Filter_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.S_Parameter_Help_Show_Filter_Button.Location = New System.Drawing.Point(170, 16)
        Me.S_Parameter_Help_Show_Filter_Button.Name = "S_Parameter_Help_Show_Filter_Button"
        Me.S_Parameter_Help_Show_Filter_Button.Size = New System.Drawing.Size(32, 32)
        Me.S_Parameter_Help_Show_Filter_Button.TabIndex = 45
        Me.S_Parameter_Help_Show_Filter_Button.UseVisualStyleBackColor = False
        '
        'maximale_Anzeige_S_Parameter_TextBox
        '
        Me.maximale_Anzeige_S_Parameter_TextBox.Location = New System.Drawing.Point(146, 107)
        Me.maximale_Anzeige_S_Parameter_TextBox.Name = "maximale_Anzeige_S_Parameter_TextBox"
        Me.maximale_Anzeige_S_Parameter_TextBox.Size = New System.Drawing.Size(32, 20)
        Me.maximale_Anzeige_S_Parameter_TextBox.TabIndex = 44
        Me.maximale_Anzeige_S_Parameter_TextBox.Text = "10"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(21, 110)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(115, 13)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "max show S Parameter"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel9.Location = New System.Drawing.Point(6, 59)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(484, 2)
        Me.Panel9.TabIndex = 42
        '
        'S_Parameter_Show_Filter_Parameter_Button
        '
        Me.S_Parameter_Show_Filter_Parameter_Button.BackColor = System.Drawing.Color.White
        Me.S_Parameter_Show_Filter_Parameter_Button.BackgroundImage = CType(resources.GetObject("S_Parameter_Show_Filter_Parameter_Button.BackgroundImage"), System.Drawing.Image)
        Me.S_Parameter_Show_Filter_Parameter_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.S_Parameter_Show_Filter_Parameter_Button.Location = New System.Drawing.Point(34, 16)
        Me.S_Parameter_Show_Filter_Parameter_Button.Name = "S_Parameter_Show_Filter_Parameter_Button"
        Me.S_Parameter_Show_Filter_Parameter_Button.Size = New System.Drawing.Size(32, 32)
        Me.S_Parameter_Show_Filter_Parameter_Button.TabIndex = 41
        Me.S_Parameter_Show_Filter_Parameter_Button.UseVisualStyleBackColor = False
        '
        'Knoten_For_S
        '
        Me.Knoten_For_S.AutoSize = True
        Me.Knoten_For_S.Location = New System.Drawing.Point(20, 79)
        Me.Knoten_For_S.Name = "Knoten_For_S"
        Me.Knoten_For_S.Size = New System.Drawing.Size(16, 13)
        Me.Knoten_For_S.TabIndex = 25
        Me.Knoten_For_S.Text = "---"
        Me.Knoten_For_S.Visible = False
        '
        'Y_filter_S_Parameter_TextBox
        '
        Me.Y_filter_S_Parameter_TextBox.Location = New System.Drawing.Point(220, 139)
        Me.Y_filter_S_Parameter_TextBox.Name = "Y_filter_S_Parameter_TextBox"
        Me.Y_filter_S_Parameter_TextBox.Size = New System.Drawing.Size(32, 20)
        Me.Y_filter_S_Parameter_TextBox.TabIndex = 13
        Me.Y_filter_S_Parameter_TextBox.Text = "y"
        '
        'X_filter_S_Parameter_TextBox
        '
        Me.X_filter_S_Parameter_TextBox.Location = New System.Drawing.Point(146, 139)
        Me.X_filter_S_Parameter_TextBox.Name = "X_filter_S_Parameter_TextBox"
        Me.X_filter_S_Parameter_TextBox.Size = New System.Drawing.Size(32, 20)
        Me.X_filter_S_Parameter_TextBox.TabIndex = 12
        Me.X_filter_S_Parameter_TextBox.Text = "x"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(192, 142)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(10, 13)
        Me.Label43.TabIndex = 11
        Me.Label43.Text = ","
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(21, 146)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(87, 13)
        Me.Label44.TabIndex = 10
        Me.Label44.Text = "filter S Parameter"
        '
        'RLC_VektorFit_Settings_Panel
        '
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Button_Solver_Fit_Settings)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Button5)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label_F_max)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label_F_min)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Button4)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label29)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label34)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.TextBox_F_Ende)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.TextBox_F_Start)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label35)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label36)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Start_Fit_Manuel_Button4)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Button3)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Button1)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.RadioButton1)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Fit_auf_Y_RadioButton)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Anzahl_der_Pole_TextBox)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label27)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Speicher_Nach_Test_TextBox)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label28)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Panel8)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Stop_RLC_VektorFit)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Start_RLC_VektorFit)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.RLC_VektorFit_error_threshold_Activate_CheckBox)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.RLC_VektorFit_error_threshold_TextBox)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.RLC_VektorFit_Max_Iteration_TextBox)
        Me.RLC_VektorFit_Settings_Panel.Controls.Add(Me.Label26)
        Me.RLC_VektorFit_Settings_Panel.Location = New System.Drawing.Point(12, 312)
        Me.RLC_VektorFit_Settings_Panel.Name = "RLC_VektorFit_Settings_Panel"
        Me.RLC_VektorFit_Settings_Panel.Size = New System.Drawing.Size(68, 48)
        Me.RLC_VektorFit_Settings_Panel.TabIndex = 8
        Me.RLC_VektorFit_Settings_Panel.Visible = False
        '
        'Button_Solver_Fit_Settings
        '
        Me.Button_Solver_Fit_Settings.BackColor = System.Drawing.Color.White
        Me.Button_Solver_Fit_Settings.BackgroundImage = CType(resources.GetObject("Button_Solver_Fit_Settings.BackgroundImage"), System.Drawing.Image)
        Me.Button_Solver_Fit_Settings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Solver_Fit_Settings.Location = New System.Drawing.Point(122, 16)
        Me.Button_Solver_Fit_Settings.Name = "Button_Solver_Fit_Settings"
        Me.Button_Solver_Fit_Settings.Size = New System.Drawing.Size(32, 32)
        Me.Button_Solver_Fit_Settings.TabIndex = 62
        Me.Button_Solver_Fit_Settings.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(241, 16)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(58, 30)
        Me.Button5.TabIndex = 61
        Me.Button5.Text = "schleife"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Label_F_max
        '
        Me.Label_F_max.AutoSize = True
        Me.Label_F_max.Location = New System.Drawing.Point(280, 144)
        Me.Label_F_max.Name = "Label_F_max"
        Me.Label_F_max.Size = New System.Drawing.Size(29, 13)
        Me.Label_F_max.TabIndex = 60
        Me.Label_F_max.Text = "fmax"
        Me.Label_F_max.Visible = False
        '
        'Label_F_min
        '
        Me.Label_F_min.AutoSize = True
        Me.Label_F_min.Location = New System.Drawing.Point(281, 126)
        Me.Label_F_min.Name = "Label_F_min"
        Me.Label_F_min.Size = New System.Drawing.Size(26, 13)
        Me.Label_F_min.TabIndex = 59
        Me.Label_F_min.Text = "fmin"
        Me.Label_F_min.Visible = False
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(205, 159)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(96, 20)
        Me.Button4.TabIndex = 58
        Me.Button4.Text = "set min/max"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(156, 181)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(35, 13)
        Me.Label29.TabIndex = 57
        Me.Label29.Text = "[MHz]"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(156, 159)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(35, 13)
        Me.Label34.TabIndex = 56
        Me.Label34.Text = "[MHz]"
        '
        'TextBox_F_Ende
        '
        Me.TextBox_F_Ende.Location = New System.Drawing.Point(65, 178)
        Me.TextBox_F_Ende.Name = "TextBox_F_Ende"
        Me.TextBox_F_Ende.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_F_Ende.TabIndex = 55
        Me.TextBox_F_Ende.Text = "1000"
        '
        'TextBox_F_Start
        '
        Me.TextBox_F_Start.Location = New System.Drawing.Point(65, 156)
        Me.TextBox_F_Start.Name = "TextBox_F_Start"
        Me.TextBox_F_Start.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_F_Start.TabIndex = 54
        Me.TextBox_F_Start.Text = "0.000001"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(20, 181)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(39, 13)
        Me.Label35.TabIndex = 53
        Me.Label35.Text = "f stop :"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(20, 159)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(39, 13)
        Me.Label36.TabIndex = 52
        Me.Label36.Text = "f start :"
        '
        'Start_Fit_Manuel_Button4
        '
        Me.Start_Fit_Manuel_Button4.Location = New System.Drawing.Point(170, 15)
        Me.Start_Fit_Manuel_Button4.Name = "Start_Fit_Manuel_Button4"
        Me.Start_Fit_Manuel_Button4.Size = New System.Drawing.Size(65, 31)
        Me.Start_Fit_Manuel_Button4.TabIndex = 51
        Me.Start_Fit_Manuel_Button4.Text = "Manuel"
        Me.Start_Fit_Manuel_Button4.UseVisualStyleBackColor = True
        Me.Start_Fit_Manuel_Button4.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(241, 204)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 33)
        Me.Button3.TabIndex = 50
        Me.Button3.Text = "old py test"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(305, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 33)
        Me.Button1.TabIndex = 48
        Me.Button1.Text = "S_Solver TestData"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(214, 107)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(64, 17)
        Me.RadioButton1.TabIndex = 47
        Me.RadioButton1.Text = "Fit auf Z"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'Fit_auf_Y_RadioButton
        '
        Me.Fit_auf_Y_RadioButton.AutoSize = True
        Me.Fit_auf_Y_RadioButton.Checked = True
        Me.Fit_auf_Y_RadioButton.Location = New System.Drawing.Point(214, 84)
        Me.Fit_auf_Y_RadioButton.Name = "Fit_auf_Y_RadioButton"
        Me.Fit_auf_Y_RadioButton.Size = New System.Drawing.Size(64, 17)
        Me.Fit_auf_Y_RadioButton.TabIndex = 46
        Me.Fit_auf_Y_RadioButton.TabStop = True
        Me.Fit_auf_Y_RadioButton.Text = "Fit auf Y"
        Me.Fit_auf_Y_RadioButton.UseVisualStyleBackColor = True
        Me.Fit_auf_Y_RadioButton.Visible = False
        '
        'Anzahl_der_Pole_TextBox
        '
        Me.Anzahl_der_Pole_TextBox.Location = New System.Drawing.Point(94, 119)
        Me.Anzahl_der_Pole_TextBox.Name = "Anzahl_der_Pole_TextBox"
        Me.Anzahl_der_Pole_TextBox.Size = New System.Drawing.Size(41, 20)
        Me.Anzahl_der_Pole_TextBox.TabIndex = 45
        Me.Anzahl_der_Pole_TextBox.Text = "10"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(19, 122)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(55, 13)
        Me.Label27.TabIndex = 44
        Me.Label27.Text = "max pole :"
        '
        'RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox
        '
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.AutoSize = True
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.Checked = True
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.Enabled = False
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.Location = New System.Drawing.Point(22, 220)
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.Name = "RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox"
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.Size = New System.Drawing.Size(195, 17)
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.TabIndex = 43
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.Text = "activate step x error < step x+1 error"
        Me.RLC_VektorFit_error_threshold_step_by_step_Activate_CheckBox.UseVisualStyleBackColor = True
        '
        'Speicher_Nach_Test_TextBox
        '
        Me.Speicher_Nach_Test_TextBox.Location = New System.Drawing.Point(224, 281)
        Me.Speicher_Nach_Test_TextBox.Name = "Speicher_Nach_Test_TextBox"
        Me.Speicher_Nach_Test_TextBox.Size = New System.Drawing.Size(113, 20)
        Me.Speicher_Nach_Test_TextBox.TabIndex = 42
        Me.Speicher_Nach_Test_TextBox.Text = "D:/Test_Vec_Fit/"
        Me.Speicher_Nach_Test_TextBox.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(119, 284)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(98, 13)
        Me.Label28.TabIndex = 41
        Me.Label28.Text = "Speicher Nach test"
        Me.Label28.Visible = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel8.Location = New System.Drawing.Point(7, 58)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(484, 2)
        Me.Panel8.TabIndex = 40
        '
        'Stop_RLC_VektorFit
        '
        Me.Stop_RLC_VektorFit.BackColor = System.Drawing.Color.White
        Me.Stop_RLC_VektorFit.BackgroundImage = CType(resources.GetObject("Stop_RLC_VektorFit.BackgroundImage"), System.Drawing.Image)
        Me.Stop_RLC_VektorFit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Stop_RLC_VektorFit.Location = New System.Drawing.Point(78, 15)
        Me.Stop_RLC_VektorFit.Name = "Stop_RLC_VektorFit"
        Me.Stop_RLC_VektorFit.Size = New System.Drawing.Size(32, 32)
        Me.Stop_RLC_VektorFit.TabIndex = 39
        Me.Stop_RLC_VektorFit.UseVisualStyleBackColor = False
        '
        'Start_RLC_VektorFit
        '
        Me.Start_RLC_VektorFit.BackColor = System.Drawing.Color.White
        Me.Start_RLC_VektorFit.BackgroundImage = CType(resources.GetObject("Start_RLC_VektorFit.BackgroundImage"), System.Drawing.Image)
        Me.Start_RLC_VektorFit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Start_RLC_VektorFit.Location = New System.Drawing.Point(35, 15)
        Me.Start_RLC_VektorFit.Name = "Start_RLC_VektorFit"
        Me.Start_RLC_VektorFit.Size = New System.Drawing.Size(32, 32)
        Me.Start_RLC_VektorFit.TabIndex = 38
        Me.Start_RLC_VektorFit.UseVisualStyleBackColor = False
        '
        'RLC_VektorFit_error_threshold_Activate_CheckBox
        '
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.AutoSize = True
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.Checked = True
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.Enabled = False
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.Location = New System.Drawing.Point(22, 254)
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.Name = "RLC_VektorFit_error_threshold_Activate_CheckBox"
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.Size = New System.Drawing.Size(143, 17)
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.TabIndex = 5
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.Text = "activate error threshold : "
        Me.RLC_VektorFit_error_threshold_Activate_CheckBox.UseVisualStyleBackColor = True
        '
        'RLC_VektorFit_error_threshold_TextBox
        '
        Me.RLC_VektorFit_error_threshold_TextBox.Enabled = False
        Me.RLC_VektorFit_error_threshold_TextBox.Location = New System.Drawing.Point(178, 252)
        Me.RLC_VektorFit_error_threshold_TextBox.Name = "RLC_VektorFit_error_threshold_TextBox"
        Me.RLC_VektorFit_error_threshold_TextBox.Size = New System.Drawing.Size(102, 20)
        Me.RLC_VektorFit_error_threshold_TextBox.TabIndex = 4
        Me.RLC_VektorFit_error_threshold_TextBox.Text = "0.01"
        '
        'RLC_VektorFit_Max_Iteration_TextBox
        '
        Me.RLC_VektorFit_Max_Iteration_TextBox.Location = New System.Drawing.Point(94, 82)
        Me.RLC_VektorFit_Max_Iteration_TextBox.Name = "RLC_VektorFit_Max_Iteration_TextBox"
        Me.RLC_VektorFit_Max_Iteration_TextBox.Size = New System.Drawing.Size(41, 20)
        Me.RLC_VektorFit_Max_Iteration_TextBox.TabIndex = 2
        Me.RLC_VektorFit_Max_Iteration_TextBox.Text = "2"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(19, 85)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(69, 13)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "max iteration:"
        '
        'Impedance_Model_Eigenschaften_Panel
        '
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Impedance_Welche_Quelle_Label)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Speicher_Impedance_Model)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Label30)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Label31)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Impedance_fStop_TextBox)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Impedance_fStart_TextBox)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Label32)
        Me.Impedance_Model_Eigenschaften_Panel.Controls.Add(Me.Label33)
        Me.Impedance_Model_Eigenschaften_Panel.Location = New System.Drawing.Point(85, 378)
        Me.Impedance_Model_Eigenschaften_Panel.Name = "Impedance_Model_Eigenschaften_Panel"
        Me.Impedance_Model_Eigenschaften_Panel.Size = New System.Drawing.Size(63, 34)
        Me.Impedance_Model_Eigenschaften_Panel.TabIndex = 7
        Me.Impedance_Model_Eigenschaften_Panel.Visible = False
        '
        'Impedance_Welche_Quelle_Label
        '
        Me.Impedance_Welche_Quelle_Label.AutoSize = True
        Me.Impedance_Welche_Quelle_Label.Location = New System.Drawing.Point(26, 11)
        Me.Impedance_Welche_Quelle_Label.Name = "Impedance_Welche_Quelle_Label"
        Me.Impedance_Welche_Quelle_Label.Size = New System.Drawing.Size(16, 13)
        Me.Impedance_Welche_Quelle_Label.TabIndex = 25
        Me.Impedance_Welche_Quelle_Label.Text = "---"
        '
        'Speicher_Impedance_Model
        '
        Me.Speicher_Impedance_Model.Location = New System.Drawing.Point(29, 158)
        Me.Speicher_Impedance_Model.Name = "Speicher_Impedance_Model"
        Me.Speicher_Impedance_Model.Size = New System.Drawing.Size(278, 20)
        Me.Speicher_Impedance_Model.TabIndex = 18
        Me.Speicher_Impedance_Model.Text = "save"
        Me.Speicher_Impedance_Model.UseVisualStyleBackColor = True
        '
        'Impedance_setze_Fstart_Fstop_auf_min_max_Button
        '
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.Location = New System.Drawing.Point(211, 40)
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.Name = "Impedance_setze_Fstart_Fstop_auf_min_max_Button"
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.Size = New System.Drawing.Size(96, 20)
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.TabIndex = 16
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.Text = "set min/max"
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.UseVisualStyleBackColor = True
        Me.Impedance_setze_Fstart_Fstop_auf_min_max_Button.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(162, 62)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(35, 13)
        Me.Label30.TabIndex = 15
        Me.Label30.Text = "[MHz]"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(162, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 13)
        Me.Label31.TabIndex = 14
        Me.Label31.Text = "[MHz]"
        '
        'Impedance_fStop_TextBox
        '
        Me.Impedance_fStop_TextBox.Location = New System.Drawing.Point(71, 59)
        Me.Impedance_fStop_TextBox.Name = "Impedance_fStop_TextBox"
        Me.Impedance_fStop_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.Impedance_fStop_TextBox.TabIndex = 13
        Me.Impedance_fStop_TextBox.Text = "1000"
        '
        'Impedance_fStart_TextBox
        '
        Me.Impedance_fStart_TextBox.Location = New System.Drawing.Point(71, 37)
        Me.Impedance_fStart_TextBox.Name = "Impedance_fStart_TextBox"
        Me.Impedance_fStart_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.Impedance_fStart_TextBox.TabIndex = 12
        Me.Impedance_fStart_TextBox.Text = "0.01"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(26, 62)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(39, 13)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "f stop :"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(26, 40)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(39, 13)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "f start :"
        '
        'Knoten_Eigenschaften_Panel
        '
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Array_Size)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label22)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label14)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label11)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label10)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Panel_Linien_Farbe)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.CbBox_Linien_Art)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.CbBox_Linien_Staerke)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Pfad_der_Linie)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Text_der_Linie)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label12)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label13)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Art_der_Linie)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Staerke_der_Linie)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Farbe_der_Linie)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label9)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label8)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Label7)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten)
        Me.Knoten_Eigenschaften_Panel.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften)
        Me.Knoten_Eigenschaften_Panel.Location = New System.Drawing.Point(222, 389)
        Me.Knoten_Eigenschaften_Panel.Name = "Knoten_Eigenschaften_Panel"
        Me.Knoten_Eigenschaften_Panel.Size = New System.Drawing.Size(60, 33)
        Me.Knoten_Eigenschaften_Panel.TabIndex = 4
        Me.Knoten_Eigenschaften_Panel.Visible = False
        '
        'Label_Array_Size
        '
        Me.Label_Array_Size.AutoSize = True
        Me.Label_Array_Size.Location = New System.Drawing.Point(335, 178)
        Me.Label_Array_Size.Name = "Label_Array_Size"
        Me.Label_Array_Size.Size = New System.Drawing.Size(89, 13)
        Me.Label_Array_Size.TabIndex = 20
        Me.Label_Array_Size.Text = "Label_Array_Size"
        Me.Label_Array_Size.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(251, 178)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 13)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "Array_Größe :"
        Me.Label22.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(42, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 13)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Strich Farbe"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(42, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Strich Art"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(42, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Strich Stärke"
        '
        'Panel_Linien_Farbe
        '
        Me.Panel_Linien_Farbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe.Location = New System.Drawing.Point(119, 45)
        Me.Panel_Linien_Farbe.Name = "Panel_Linien_Farbe"
        Me.Panel_Linien_Farbe.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe.TabIndex = 15
        '
        'CbBox_Linien_Art
        '
        Me.CbBox_Linien_Art.FormattingEnabled = True
        Me.CbBox_Linien_Art.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art.Location = New System.Drawing.Point(119, 97)
        Me.CbBox_Linien_Art.Name = "CbBox_Linien_Art"
        Me.CbBox_Linien_Art.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art.TabIndex = 14
        '
        'CbBox_Linien_Staerke
        '
        Me.CbBox_Linien_Staerke.FormattingEnabled = True
        Me.CbBox_Linien_Staerke.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke.Location = New System.Drawing.Point(120, 70)
        Me.CbBox_Linien_Staerke.Name = "CbBox_Linien_Staerke"
        Me.CbBox_Linien_Staerke.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke.TabIndex = 13
        '
        'Label_Pfad_der_Linie
        '
        Me.Label_Pfad_der_Linie.AutoSize = True
        Me.Label_Pfad_der_Linie.Location = New System.Drawing.Point(337, 69)
        Me.Label_Pfad_der_Linie.Name = "Label_Pfad_der_Linie"
        Me.Label_Pfad_der_Linie.Size = New System.Drawing.Size(29, 13)
        Me.Label_Pfad_der_Linie.TabIndex = 12
        Me.Label_Pfad_der_Linie.Text = "Pfad"
        Me.Label_Pfad_der_Linie.Visible = False
        '
        'Label_Text_der_Linie
        '
        Me.Label_Text_der_Linie.AutoSize = True
        Me.Label_Text_der_Linie.Location = New System.Drawing.Point(336, 40)
        Me.Label_Text_der_Linie.Name = "Label_Text_der_Linie"
        Me.Label_Text_der_Linie.Size = New System.Drawing.Size(28, 13)
        Me.Label_Text_der_Linie.TabIndex = 11
        Me.Label_Text_der_Linie.Text = "Text"
        Me.Label_Text_der_Linie.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(294, 69)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Pfad : "
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(293, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Text : "
        Me.Label13.Visible = False
        '
        'Label_Art_der_Linie
        '
        Me.Label_Art_der_Linie.AutoSize = True
        Me.Label_Art_der_Linie.Location = New System.Drawing.Point(336, 153)
        Me.Label_Art_der_Linie.Name = "Label_Art_der_Linie"
        Me.Label_Art_der_Linie.Size = New System.Drawing.Size(20, 13)
        Me.Label_Art_der_Linie.TabIndex = 8
        Me.Label_Art_der_Linie.Text = "Art"
        Me.Label_Art_der_Linie.Visible = False
        '
        'Label_Staerke_der_Linie
        '
        Me.Label_Staerke_der_Linie.AutoSize = True
        Me.Label_Staerke_der_Linie.Location = New System.Drawing.Point(336, 126)
        Me.Label_Staerke_der_Linie.Name = "Label_Staerke_der_Linie"
        Me.Label_Staerke_der_Linie.Size = New System.Drawing.Size(38, 13)
        Me.Label_Staerke_der_Linie.TabIndex = 7
        Me.Label_Staerke_der_Linie.Text = "Stärke"
        Me.Label_Staerke_der_Linie.Visible = False
        '
        'Label_Farbe_der_Linie
        '
        Me.Label_Farbe_der_Linie.AutoSize = True
        Me.Label_Farbe_der_Linie.Location = New System.Drawing.Point(335, 97)
        Me.Label_Farbe_der_Linie.Name = "Label_Farbe_der_Linie"
        Me.Label_Farbe_der_Linie.Size = New System.Drawing.Size(34, 13)
        Me.Label_Farbe_der_Linie.TabIndex = 6
        Me.Label_Farbe_der_Linie.Text = "Farbe"
        Me.Label_Farbe_der_Linie.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(293, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Art : "
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(293, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Stärke : "
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(292, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Farbe:"
        Me.Label7.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten
        '
        Me.Lbl_Ausgewaehlter_Knoten.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten.Location = New System.Drawing.Point(11, 10)
        Me.Lbl_Ausgewaehlter_Knoten.Name = "Lbl_Ausgewaehlter_Knoten"
        Me.Lbl_Ausgewaehlter_Knoten.Size = New System.Drawing.Size(119, 13)
        Me.Lbl_Ausgewaehlter_Knoten.TabIndex = 2
        Me.Lbl_Ausgewaehlter_Knoten.Text = "Eigenschaften für :  Sxy"
        '
        'Lbl_Ausgewaehlter_Knoten_Eigenschaften
        '
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften.Location = New System.Drawing.Point(159, 218)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften.Name = "Lbl_Ausgewaehlter_Knoten_Eigenschaften"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften.Size = New System.Drawing.Size(191, 13)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften.TabIndex = 1
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften.Text = "Ausgewaehlter_Knoten_Eigenschaften"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften.Visible = False
        '
        'AC_Model_Eigenschaften_Panel
        '
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.S_Parameter_Help_AC_Quellen_Button)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Panel6)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Speicher_AC_Model_E_Quellen)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Welche_Quelle_Label)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.ComboBox_mtol_fft)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.ComboBox_window_fft)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.ComboBox1_nfft)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Label25)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Label24)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Label23)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.AC_setze_Fstart_Fstop_auf_min_max_Button)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Label20)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.Label21)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.AC_fStop_TextBox)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.AC_fStart_TextBox)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.AC_fStopLabel)
        Me.AC_Model_Eigenschaften_Panel.Controls.Add(Me.AC_fStart_Label)
        Me.AC_Model_Eigenschaften_Panel.Location = New System.Drawing.Point(19, 143)
        Me.AC_Model_Eigenschaften_Panel.Name = "AC_Model_Eigenschaften_Panel"
        Me.AC_Model_Eigenschaften_Panel.Size = New System.Drawing.Size(317, 148)
        Me.AC_Model_Eigenschaften_Panel.TabIndex = 6
        Me.AC_Model_Eigenschaften_Panel.Visible = False
        '
        'S_Parameter_Help_AC_Quellen_Button
        '
        Me.S_Parameter_Help_AC_Quellen_Button.BackColor = System.Drawing.Color.White
        Me.S_Parameter_Help_AC_Quellen_Button.BackgroundImage = CType(resources.GetObject("S_Parameter_Help_AC_Quellen_Button.BackgroundImage"), System.Drawing.Image)
        Me.S_Parameter_Help_AC_Quellen_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.S_Parameter_Help_AC_Quellen_Button.Location = New System.Drawing.Point(125, 16)
        Me.S_Parameter_Help_AC_Quellen_Button.Name = "S_Parameter_Help_AC_Quellen_Button"
        Me.S_Parameter_Help_AC_Quellen_Button.Size = New System.Drawing.Size(32, 32)
        Me.S_Parameter_Help_AC_Quellen_Button.TabIndex = 46
        Me.S_Parameter_Help_AC_Quellen_Button.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel6.Location = New System.Drawing.Point(6, 59)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(484, 2)
        Me.Panel6.TabIndex = 42
        '
        'Speicher_AC_Model_E_Quellen
        '
        Me.Speicher_AC_Model_E_Quellen.BackColor = System.Drawing.Color.White
        Me.Speicher_AC_Model_E_Quellen.BackgroundImage = CType(resources.GetObject("Speicher_AC_Model_E_Quellen.BackgroundImage"), System.Drawing.Image)
        Me.Speicher_AC_Model_E_Quellen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Speicher_AC_Model_E_Quellen.Location = New System.Drawing.Point(34, 16)
        Me.Speicher_AC_Model_E_Quellen.Name = "Speicher_AC_Model_E_Quellen"
        Me.Speicher_AC_Model_E_Quellen.Size = New System.Drawing.Size(32, 32)
        Me.Speicher_AC_Model_E_Quellen.TabIndex = 41
        Me.Speicher_AC_Model_E_Quellen.UseVisualStyleBackColor = False
        '
        'Welche_Quelle_Label
        '
        Me.Welche_Quelle_Label.AutoSize = True
        Me.Welche_Quelle_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Welche_Quelle_Label.Location = New System.Drawing.Point(20, 84)
        Me.Welche_Quelle_Label.Name = "Welche_Quelle_Label"
        Me.Welche_Quelle_Label.Size = New System.Drawing.Size(118, 16)
        Me.Welche_Quelle_Label.TabIndex = 25
        Me.Welche_Quelle_Label.Text = "create model with :"
        '
        'ComboBox_mtol_fft
        '
        Me.ComboBox_mtol_fft.FormattingEnabled = True
        Me.ComboBox_mtol_fft.Items.AddRange(New Object() {"0.001", "0.01", "0.1", "1", "none"})
        Me.ComboBox_mtol_fft.Location = New System.Drawing.Point(238, 217)
        Me.ComboBox_mtol_fft.Name = "ComboBox_mtol_fft"
        Me.ComboBox_mtol_fft.Size = New System.Drawing.Size(97, 21)
        Me.ComboBox_mtol_fft.TabIndex = 24
        Me.ComboBox_mtol_fft.Text = "none"
        '
        'ComboBox_window_fft
        '
        Me.ComboBox_window_fft.FormattingEnabled = True
        Me.ComboBox_window_fft.Items.AddRange(New Object() {"1m", "10m", "100m", "1u", "10u", "100u", "1n", "10n", "100n", "1p", "10p", "100p", "none"})
        Me.ComboBox_window_fft.Location = New System.Drawing.Point(135, 217)
        Me.ComboBox_window_fft.Name = "ComboBox_window_fft"
        Me.ComboBox_window_fft.Size = New System.Drawing.Size(90, 21)
        Me.ComboBox_window_fft.TabIndex = 23
        Me.ComboBox_window_fft.Text = "none"
        '
        'ComboBox1_nfft
        '
        Me.ComboBox1_nfft.FormattingEnabled = True
        Me.ComboBox1_nfft.Items.AddRange(New Object() {"262144", "131072", "65536", "32768", "16384", "8192", "4096", "2048", "1024", "512", "none"})
        Me.ComboBox1_nfft.Location = New System.Drawing.Point(17, 217)
        Me.ComboBox1_nfft.Name = "ComboBox1_nfft"
        Me.ComboBox1_nfft.Size = New System.Drawing.Size(98, 21)
        Me.ComboBox1_nfft.TabIndex = 22
        Me.ComboBox1_nfft.Text = "none"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(235, 197)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(40, 13)
        Me.Label25.TabIndex = 21
        Me.Label25.Text = "mtol[%]"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(134, 198)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(57, 13)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "window [s]"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 197)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(59, 13)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "nfft [points]"
        '
        'AC_setze_Fstart_Fstop_auf_min_max_Button
        '
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.Location = New System.Drawing.Point(205, 131)
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.Name = "AC_setze_Fstart_Fstop_auf_min_max_Button"
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.Size = New System.Drawing.Size(96, 20)
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.TabIndex = 16
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.Text = "set min/max"
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.UseVisualStyleBackColor = True
        Me.AC_setze_Fstart_Fstop_auf_min_max_Button.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(156, 153)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 13)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "[MHz]"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(156, 131)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "[MHz]"
        '
        'AC_fStop_TextBox
        '
        Me.AC_fStop_TextBox.Location = New System.Drawing.Point(65, 150)
        Me.AC_fStop_TextBox.Name = "AC_fStop_TextBox"
        Me.AC_fStop_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.AC_fStop_TextBox.TabIndex = 13
        Me.AC_fStop_TextBox.Text = "1000"
        '
        'AC_fStart_TextBox
        '
        Me.AC_fStart_TextBox.Location = New System.Drawing.Point(65, 128)
        Me.AC_fStart_TextBox.Name = "AC_fStart_TextBox"
        Me.AC_fStart_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.AC_fStart_TextBox.TabIndex = 12
        Me.AC_fStart_TextBox.Text = "0.01"
        '
        'AC_fStopLabel
        '
        Me.AC_fStopLabel.AutoSize = True
        Me.AC_fStopLabel.Location = New System.Drawing.Point(20, 153)
        Me.AC_fStopLabel.Name = "AC_fStopLabel"
        Me.AC_fStopLabel.Size = New System.Drawing.Size(39, 13)
        Me.AC_fStopLabel.TabIndex = 11
        Me.AC_fStopLabel.Text = "f stop :"
        '
        'AC_fStart_Label
        '
        Me.AC_fStart_Label.AutoSize = True
        Me.AC_fStart_Label.Location = New System.Drawing.Point(20, 131)
        Me.AC_fStart_Label.Name = "AC_fStart_Label"
        Me.AC_fStart_Label.Size = New System.Drawing.Size(39, 13)
        Me.AC_fStart_Label.TabIndex = 10
        Me.AC_fStart_Label.Text = "f start :"
        '
        'RLC_Model_Eigenschaften_Panel
        '
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.TxT_RLC_Status)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.start_RLC_Button_n_Port)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.Label17)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.Label16)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.RLC_fStop_TextBox)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.TextBox_AVG_Faktor)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.RLC_fStart_TextBox)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.CheckBox_AVG_Filter_on_off)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.fStopLabel)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.fStart_Label)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.Label18)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.Label15)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.TXT_Box_DatenPunkte)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.Label19)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.RLC_setze_Fstart_Fstop_auf_min_max_Button)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.CheckBox1)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.CheckBox_2Port_shunt_gemessen)
        Me.RLC_Model_Eigenschaften_Panel.Controls.Add(Me.CheckBox_lösche_tmp_ordner)
        Me.RLC_Model_Eigenschaften_Panel.Location = New System.Drawing.Point(159, 371)
        Me.RLC_Model_Eigenschaften_Panel.Name = "RLC_Model_Eigenschaften_Panel"
        Me.RLC_Model_Eigenschaften_Panel.Size = New System.Drawing.Size(55, 47)
        Me.RLC_Model_Eigenschaften_Panel.TabIndex = 5
        Me.RLC_Model_Eigenschaften_Panel.Visible = False
        '
        'TxT_RLC_Status
        '
        Me.TxT_RLC_Status.Location = New System.Drawing.Point(13, 236)
        Me.TxT_RLC_Status.Multiline = True
        Me.TxT_RLC_Status.Name = "TxT_RLC_Status"
        Me.TxT_RLC_Status.Size = New System.Drawing.Size(65, 28)
        Me.TxT_RLC_Status.TabIndex = 11
        '
        'start_RLC_Button_n_Port
        '
        Me.start_RLC_Button_n_Port.Location = New System.Drawing.Point(29, 85)
        Me.start_RLC_Button_n_Port.Name = "start_RLC_Button_n_Port"
        Me.start_RLC_Button_n_Port.Size = New System.Drawing.Size(278, 20)
        Me.start_RLC_Button_n_Port.TabIndex = 2
        Me.start_RLC_Button_n_Port.Text = "start RLC Model"
        Me.start_RLC_Button_n_Port.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(162, 62)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(35, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "[MHz]"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(162, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "[MHz]"
        '
        'RLC_fStop_TextBox
        '
        Me.RLC_fStop_TextBox.Location = New System.Drawing.Point(71, 59)
        Me.RLC_fStop_TextBox.Name = "RLC_fStop_TextBox"
        Me.RLC_fStop_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.RLC_fStop_TextBox.TabIndex = 4
        Me.RLC_fStop_TextBox.Text = "1000"
        '
        'TextBox_AVG_Faktor
        '
        Me.TextBox_AVG_Faktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_AVG_Faktor.Location = New System.Drawing.Point(96, 202)
        Me.TextBox_AVG_Faktor.Name = "TextBox_AVG_Faktor"
        Me.TextBox_AVG_Faktor.Size = New System.Drawing.Size(81, 20)
        Me.TextBox_AVG_Faktor.TabIndex = 5
        Me.TextBox_AVG_Faktor.Text = "10"
        '
        'RLC_fStart_TextBox
        '
        Me.RLC_fStart_TextBox.Location = New System.Drawing.Point(71, 37)
        Me.RLC_fStart_TextBox.Name = "RLC_fStart_TextBox"
        Me.RLC_fStart_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.RLC_fStart_TextBox.TabIndex = 3
        Me.RLC_fStart_TextBox.Text = "0.01"
        '
        'CheckBox_AVG_Filter_on_off
        '
        Me.CheckBox_AVG_Filter_on_off.AutoSize = True
        Me.CheckBox_AVG_Filter_on_off.Checked = True
        Me.CheckBox_AVG_Filter_on_off.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_AVG_Filter_on_off.Location = New System.Drawing.Point(13, 204)
        Me.CheckBox_AVG_Filter_on_off.Name = "CheckBox_AVG_Filter_on_off"
        Me.CheckBox_AVG_Filter_on_off.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox_AVG_Filter_on_off.TabIndex = 4
        Me.CheckBox_AVG_Filter_on_off.Text = "Filter on / off"
        Me.CheckBox_AVG_Filter_on_off.UseVisualStyleBackColor = True
        '
        'fStopLabel
        '
        Me.fStopLabel.AutoSize = True
        Me.fStopLabel.Location = New System.Drawing.Point(26, 62)
        Me.fStopLabel.Name = "fStopLabel"
        Me.fStopLabel.Size = New System.Drawing.Size(39, 13)
        Me.fStopLabel.TabIndex = 1
        Me.fStopLabel.Text = "f stop :"
        '
        'fStart_Label
        '
        Me.fStart_Label.AutoSize = True
        Me.fStart_Label.Location = New System.Drawing.Point(26, 40)
        Me.fStart_Label.Name = "fStart_Label"
        Me.fStart_Label.Size = New System.Drawing.Size(39, 13)
        Me.fStart_Label.TabIndex = 0
        Me.fStart_Label.Text = "f start :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(193, 142)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(18, 13)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = " / "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 142)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(117, 13)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Punkte für re- Sampling"
        '
        'TXT_Box_DatenPunkte
        '
        Me.TXT_Box_DatenPunkte.Location = New System.Drawing.Point(133, 139)
        Me.TXT_Box_DatenPunkte.Name = "TXT_Box_DatenPunkte"
        Me.TXT_Box_DatenPunkte.Size = New System.Drawing.Size(54, 20)
        Me.TXT_Box_DatenPunkte.TabIndex = 16
        Me.TXT_Box_DatenPunkte.Text = "5001"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(214, 142)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(100, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Punkte pro Dekade"
        '
        'RLC_setze_Fstart_Fstop_auf_min_max_Button
        '
        Me.RLC_setze_Fstart_Fstop_auf_min_max_Button.Location = New System.Drawing.Point(211, 40)
        Me.RLC_setze_Fstart_Fstop_auf_min_max_Button.Name = "RLC_setze_Fstart_Fstop_auf_min_max_Button"
        Me.RLC_setze_Fstart_Fstop_auf_min_max_Button.Size = New System.Drawing.Size(96, 20)
        Me.RLC_setze_Fstart_Fstop_auf_min_max_Button.TabIndex = 23
        Me.RLC_setze_Fstart_Fstop_auf_min_max_Button.Text = "set min/max"
        Me.RLC_setze_Fstart_Fstop_auf_min_max_Button.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(183, 173)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(133, 17)
        Me.CheckBox1.TabIndex = 22
        Me.CheckBox1.Text = "Kondensator Samsung"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox_2Port_shunt_gemessen
        '
        Me.CheckBox_2Port_shunt_gemessen.AutoSize = True
        Me.CheckBox_2Port_shunt_gemessen.Checked = True
        Me.CheckBox_2Port_shunt_gemessen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_2Port_shunt_gemessen.Location = New System.Drawing.Point(13, 173)
        Me.CheckBox_2Port_shunt_gemessen.Name = "CheckBox_2Port_shunt_gemessen"
        Me.CheckBox_2Port_shunt_gemessen.Size = New System.Drawing.Size(103, 17)
        Me.CheckBox_2Port_shunt_gemessen.TabIndex = 21
        Me.CheckBox_2Port_shunt_gemessen.Text = "shunt gemessen"
        Me.CheckBox_2Port_shunt_gemessen.UseVisualStyleBackColor = True
        '
        'CheckBox_lösche_tmp_ordner
        '
        Me.CheckBox_lösche_tmp_ordner.AutoSize = True
        Me.CheckBox_lösche_tmp_ordner.Checked = True
        Me.CheckBox_lösche_tmp_ordner.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_lösche_tmp_ordner.Location = New System.Drawing.Point(183, 205)
        Me.CheckBox_lösche_tmp_ordner.Name = "CheckBox_lösche_tmp_ordner"
        Me.CheckBox_lösche_tmp_ordner.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox_lösche_tmp_ordner.TabIndex = 24
        Me.CheckBox_lösche_tmp_ordner.Text = "lösche tmp ordner"
        Me.CheckBox_lösche_tmp_ordner.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Button11)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip3)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Button9)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer3.Size = New System.Drawing.Size(897, 718)
        Me.SplitContainer3.SplitterDistance = 502
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 0
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(496, 2)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(174, 23)
        Me.Button11.TabIndex = 7
        Me.Button11.Text = "lese Daten just for view"
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Yellow
        Me.Panel3.Controls.Add(Me.PictureBox_S_Parameter_clipboard)
        Me.Panel3.Controls.Add(Me.PictureBox_S_Parameter_Marker)
        Me.Panel3.Controls.Add(Me.PictureBox_S_Parameter_Legende)
        Me.Panel3.Controls.Add(Me.Panel_for_Settings)
        Me.Panel3.Controls.Add(Me.Panel_for_PictureBoxen)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 25)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(897, 477)
        Me.Panel3.TabIndex = 1
        '
        'PictureBox_S_Parameter_clipboard
        '
        Me.PictureBox_S_Parameter_clipboard.Location = New System.Drawing.Point(23, 200)
        Me.PictureBox_S_Parameter_clipboard.Name = "PictureBox_S_Parameter_clipboard"
        Me.PictureBox_S_Parameter_clipboard.Size = New System.Drawing.Size(137, 91)
        Me.PictureBox_S_Parameter_clipboard.TabIndex = 79
        Me.PictureBox_S_Parameter_clipboard.TabStop = False
        Me.PictureBox_S_Parameter_clipboard.Visible = False
        '
        'PictureBox_S_Parameter_Marker
        '
        Me.PictureBox_S_Parameter_Marker.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox_S_Parameter_Marker.Location = New System.Drawing.Point(18, 107)
        Me.PictureBox_S_Parameter_Marker.Name = "PictureBox_S_Parameter_Marker"
        Me.PictureBox_S_Parameter_Marker.Size = New System.Drawing.Size(98, 79)
        Me.PictureBox_S_Parameter_Marker.TabIndex = 3
        Me.PictureBox_S_Parameter_Marker.TabStop = False
        '
        'PictureBox_S_Parameter_Legende
        '
        Me.PictureBox_S_Parameter_Legende.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox_S_Parameter_Legende.Location = New System.Drawing.Point(69, 53)
        Me.PictureBox_S_Parameter_Legende.Name = "PictureBox_S_Parameter_Legende"
        Me.PictureBox_S_Parameter_Legende.Size = New System.Drawing.Size(163, 48)
        Me.PictureBox_S_Parameter_Legende.TabIndex = 2
        Me.PictureBox_S_Parameter_Legende.TabStop = False
        '
        'Panel_for_Settings
        '
        Me.Panel_for_Settings.BackColor = System.Drawing.Color.White
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox_S_par_Phase)
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox_S_par_Frequenz)
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox_S_par_Mag)
        Me.Panel_for_Settings.Location = New System.Drawing.Point(492, 33)
        Me.Panel_for_Settings.Name = "Panel_for_Settings"
        Me.Panel_for_Settings.Size = New System.Drawing.Size(179, 466)
        Me.Panel_for_Settings.TabIndex = 1
        '
        'GroupBox_S_par_Phase
        '
        Me.GroupBox_S_par_Phase.Controls.Add(Me.Label5)
        Me.GroupBox_S_par_Phase.Controls.Add(Me.Label6)
        Me.GroupBox_S_par_Phase.Controls.Add(Me.RadioButton_Log_Phase_S_Parameter)
        Me.GroupBox_S_par_Phase.Controls.Add(Me.RadioButton_Lin_Phase_S_Parameter)
        Me.GroupBox_S_par_Phase.Controls.Add(Me.TextBox_Phase_Max_S_Parameter)
        Me.GroupBox_S_par_Phase.Controls.Add(Me.TextBox_Phase_Min_S_Parameter)
        Me.GroupBox_S_par_Phase.Location = New System.Drawing.Point(11, 261)
        Me.GroupBox_S_par_Phase.Name = "GroupBox_S_par_Phase"
        Me.GroupBox_S_par_Phase.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox_S_par_Phase.TabIndex = 6
        Me.GroupBox_S_par_Phase.TabStop = False
        Me.GroupBox_S_par_Phase.Text = "Phase"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "max"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "min"
        '
        'RadioButton_Log_Phase_S_Parameter
        '
        Me.RadioButton_Log_Phase_S_Parameter.AutoSize = True
        Me.RadioButton_Log_Phase_S_Parameter.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton_Log_Phase_S_Parameter.Name = "RadioButton_Log_Phase_S_Parameter"
        Me.RadioButton_Log_Phase_S_Parameter.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_Log_Phase_S_Parameter.TabIndex = 3
        Me.RadioButton_Log_Phase_S_Parameter.TabStop = True
        Me.RadioButton_Log_Phase_S_Parameter.Text = "log"
        Me.RadioButton_Log_Phase_S_Parameter.UseVisualStyleBackColor = True
        Me.RadioButton_Log_Phase_S_Parameter.Visible = False
        '
        'RadioButton_Lin_Phase_S_Parameter
        '
        Me.RadioButton_Lin_Phase_S_Parameter.AutoSize = True
        Me.RadioButton_Lin_Phase_S_Parameter.Checked = True
        Me.RadioButton_Lin_Phase_S_Parameter.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton_Lin_Phase_S_Parameter.Name = "RadioButton_Lin_Phase_S_Parameter"
        Me.RadioButton_Lin_Phase_S_Parameter.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton_Lin_Phase_S_Parameter.TabIndex = 2
        Me.RadioButton_Lin_Phase_S_Parameter.TabStop = True
        Me.RadioButton_Lin_Phase_S_Parameter.Text = "lin"
        Me.RadioButton_Lin_Phase_S_Parameter.UseVisualStyleBackColor = True
        Me.RadioButton_Lin_Phase_S_Parameter.Visible = False
        '
        'TextBox_Phase_Max_S_Parameter
        '
        Me.TextBox_Phase_Max_S_Parameter.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Phase_Max_S_Parameter.Name = "TextBox_Phase_Max_S_Parameter"
        Me.TextBox_Phase_Max_S_Parameter.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Phase_Max_S_Parameter.TabIndex = 1
        Me.TextBox_Phase_Max_S_Parameter.Text = "200"
        '
        'TextBox_Phase_Min_S_Parameter
        '
        Me.TextBox_Phase_Min_S_Parameter.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Phase_Min_S_Parameter.Name = "TextBox_Phase_Min_S_Parameter"
        Me.TextBox_Phase_Min_S_Parameter.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Phase_Min_S_Parameter.TabIndex = 0
        Me.TextBox_Phase_Min_S_Parameter.Text = "-200"
        '
        'GroupBox_S_par_Frequenz
        '
        Me.GroupBox_S_par_Frequenz.Controls.Add(Me.Label3)
        Me.GroupBox_S_par_Frequenz.Controls.Add(Me.Label4)
        Me.GroupBox_S_par_Frequenz.Controls.Add(Me.RadioButton_X_Achse_Log_S_Parameter)
        Me.GroupBox_S_par_Frequenz.Controls.Add(Me.RadioButton_X_Achse_Lin_S_Parameter)
        Me.GroupBox_S_par_Frequenz.Controls.Add(Me.TextBox_Frequenz_Max_S_Parameter)
        Me.GroupBox_S_par_Frequenz.Controls.Add(Me.TextBox_Frequenz_Min_S_Parameter)
        Me.GroupBox_S_par_Frequenz.Location = New System.Drawing.Point(11, 136)
        Me.GroupBox_S_par_Frequenz.Name = "GroupBox_S_par_Frequenz"
        Me.GroupBox_S_par_Frequenz.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox_S_par_Frequenz.TabIndex = 5
        Me.GroupBox_S_par_Frequenz.TabStop = False
        Me.GroupBox_S_par_Frequenz.Text = "Frequenz [MHz]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "max"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "min"
        '
        'RadioButton_X_Achse_Log_S_Parameter
        '
        Me.RadioButton_X_Achse_Log_S_Parameter.AutoSize = True
        Me.RadioButton_X_Achse_Log_S_Parameter.Checked = True
        Me.RadioButton_X_Achse_Log_S_Parameter.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton_X_Achse_Log_S_Parameter.Name = "RadioButton_X_Achse_Log_S_Parameter"
        Me.RadioButton_X_Achse_Log_S_Parameter.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_X_Achse_Log_S_Parameter.TabIndex = 3
        Me.RadioButton_X_Achse_Log_S_Parameter.TabStop = True
        Me.RadioButton_X_Achse_Log_S_Parameter.Text = "log"
        Me.RadioButton_X_Achse_Log_S_Parameter.UseVisualStyleBackColor = True
        '
        'RadioButton_X_Achse_Lin_S_Parameter
        '
        Me.RadioButton_X_Achse_Lin_S_Parameter.AutoSize = True
        Me.RadioButton_X_Achse_Lin_S_Parameter.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton_X_Achse_Lin_S_Parameter.Name = "RadioButton_X_Achse_Lin_S_Parameter"
        Me.RadioButton_X_Achse_Lin_S_Parameter.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton_X_Achse_Lin_S_Parameter.TabIndex = 2
        Me.RadioButton_X_Achse_Lin_S_Parameter.Text = "lin"
        Me.RadioButton_X_Achse_Lin_S_Parameter.UseVisualStyleBackColor = True
        '
        'TextBox_Frequenz_Max_S_Parameter
        '
        Me.TextBox_Frequenz_Max_S_Parameter.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Frequenz_Max_S_Parameter.Name = "TextBox_Frequenz_Max_S_Parameter"
        Me.TextBox_Frequenz_Max_S_Parameter.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Frequenz_Max_S_Parameter.TabIndex = 1
        Me.TextBox_Frequenz_Max_S_Parameter.Text = "1000"
        '
        'TextBox_Frequenz_Min_S_Parameter
        '
        Me.TextBox_Frequenz_Min_S_Parameter.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Frequenz_Min_S_Parameter.Name = "TextBox_Frequenz_Min_S_Parameter"
        Me.TextBox_Frequenz_Min_S_Parameter.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Frequenz_Min_S_Parameter.TabIndex = 0
        Me.TextBox_Frequenz_Min_S_Parameter.Text = "0.1"
        '
        'GroupBox_S_par_Mag
        '
        Me.GroupBox_S_par_Mag.Controls.Add(Me.Label2)
        Me.GroupBox_S_par_Mag.Controls.Add(Me.Label1)
        Me.GroupBox_S_par_Mag.Controls.Add(Me.RadioButton_log_Mag_S_Parameter)
        Me.GroupBox_S_par_Mag.Controls.Add(Me.RadioButton_lin_Mag_S_Parameter)
        Me.GroupBox_S_par_Mag.Controls.Add(Me.TextBox_Mag_Max_S_Parameter)
        Me.GroupBox_S_par_Mag.Controls.Add(Me.TextBox_Mag_Min_S_Parameter)
        Me.GroupBox_S_par_Mag.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox_S_par_Mag.Name = "GroupBox_S_par_Mag"
        Me.GroupBox_S_par_Mag.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox_S_par_Mag.TabIndex = 0
        Me.GroupBox_S_par_Mag.TabStop = False
        Me.GroupBox_S_par_Mag.Text = "Mag [dB]"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "max"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "min"
        '
        'RadioButton_log_Mag_S_Parameter
        '
        Me.RadioButton_log_Mag_S_Parameter.AutoSize = True
        Me.RadioButton_log_Mag_S_Parameter.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton_log_Mag_S_Parameter.Name = "RadioButton_log_Mag_S_Parameter"
        Me.RadioButton_log_Mag_S_Parameter.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_log_Mag_S_Parameter.TabIndex = 3
        Me.RadioButton_log_Mag_S_Parameter.TabStop = True
        Me.RadioButton_log_Mag_S_Parameter.Text = "log"
        Me.RadioButton_log_Mag_S_Parameter.UseVisualStyleBackColor = True
        '
        'RadioButton_lin_Mag_S_Parameter
        '
        Me.RadioButton_lin_Mag_S_Parameter.AutoSize = True
        Me.RadioButton_lin_Mag_S_Parameter.Checked = True
        Me.RadioButton_lin_Mag_S_Parameter.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton_lin_Mag_S_Parameter.Name = "RadioButton_lin_Mag_S_Parameter"
        Me.RadioButton_lin_Mag_S_Parameter.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton_lin_Mag_S_Parameter.TabIndex = 2
        Me.RadioButton_lin_Mag_S_Parameter.TabStop = True
        Me.RadioButton_lin_Mag_S_Parameter.Text = "lin"
        Me.RadioButton_lin_Mag_S_Parameter.UseVisualStyleBackColor = True
        '
        'TextBox_Mag_Max_S_Parameter
        '
        Me.TextBox_Mag_Max_S_Parameter.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Mag_Max_S_Parameter.Name = "TextBox_Mag_Max_S_Parameter"
        Me.TextBox_Mag_Max_S_Parameter.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Mag_Max_S_Parameter.TabIndex = 1
        Me.TextBox_Mag_Max_S_Parameter.Text = "0"
        '
        'TextBox_Mag_Min_S_Parameter
        '
        Me.TextBox_Mag_Min_S_Parameter.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Mag_Min_S_Parameter.Name = "TextBox_Mag_Min_S_Parameter"
        Me.TextBox_Mag_Min_S_Parameter.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Mag_Min_S_Parameter.TabIndex = 0
        Me.TextBox_Mag_Min_S_Parameter.Text = "-100"
        '
        'Panel_for_PictureBoxen
        '
        Me.Panel_for_PictureBoxen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_for_PictureBoxen.Controls.Add(Me.PictureBox_Phase_S_Parameter)
        Me.Panel_for_PictureBoxen.Controls.Add(Me.PictureBox_Mag_S_Parameter)
        Me.Panel_for_PictureBoxen.Location = New System.Drawing.Point(241, 68)
        Me.Panel_for_PictureBoxen.Name = "Panel_for_PictureBoxen"
        Me.Panel_for_PictureBoxen.Size = New System.Drawing.Size(245, 300)
        Me.Panel_for_PictureBoxen.TabIndex = 0
        '
        'PictureBox_Phase_S_Parameter
        '
        Me.PictureBox_Phase_S_Parameter.BackColor = System.Drawing.Color.White
        Me.PictureBox_Phase_S_Parameter.Location = New System.Drawing.Point(38, 211)
        Me.PictureBox_Phase_S_Parameter.Name = "PictureBox_Phase_S_Parameter"
        Me.PictureBox_Phase_S_Parameter.Size = New System.Drawing.Size(125, 116)
        Me.PictureBox_Phase_S_Parameter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_Phase_S_Parameter.TabIndex = 2
        Me.PictureBox_Phase_S_Parameter.TabStop = False
        '
        'PictureBox_Mag_S_Parameter
        '
        Me.PictureBox_Mag_S_Parameter.BackColor = System.Drawing.Color.White
        Me.PictureBox_Mag_S_Parameter.Location = New System.Drawing.Point(38, 42)
        Me.PictureBox_Mag_S_Parameter.Name = "PictureBox_Mag_S_Parameter"
        Me.PictureBox_Mag_S_Parameter.Size = New System.Drawing.Size(125, 116)
        Me.PictureBox_Mag_S_Parameter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_Mag_S_Parameter.TabIndex = 0
        Me.PictureBox_Mag_S_Parameter.TabStop = False
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripSeparator13, Me.ToolStripButton4, Me.ToolStripSeparator14, Me.ToolStripButton5, Me.ToolStripSeparator15, Me.ToolStripLabel3, Me.Anzeige_MAG_LOG_PHASE_ToolStripButton, Me.ToolStripSeparator16, Me.Anzeige_MAG_LIN_PHASE_ToolStripButton, Me.ToolStripSeparator17, Me.Anzeige_RE_IM_ToolStripButton})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(897, 25)
        Me.ToolStrip3.TabIndex = 2
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton1"
        Me.ToolStripButton3.ToolTipText = "open Daten"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton2"
        Me.ToolStripButton4.ToolTipText = "settings"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "ToolStripButton3"
        Me.ToolStripButton5.ToolTipText = "help"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripLabel3.Text = "                                                   "
        '
        'Anzeige_MAG_LOG_PHASE_ToolStripButton
        '
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.BackColor = System.Drawing.Color.Gainsboro
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.Image = CType(resources.GetObject("Anzeige_MAG_LOG_PHASE_ToolStripButton.Image"), System.Drawing.Image)
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.Name = "Anzeige_MAG_LOG_PHASE_ToolStripButton"
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.Text = "ToolStripButton2"
        Me.Anzeige_MAG_LOG_PHASE_ToolStripButton.ToolTipText = "show MAG LOG / Phase"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'Anzeige_MAG_LIN_PHASE_ToolStripButton
        '
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.Image = CType(resources.GetObject("Anzeige_MAG_LIN_PHASE_ToolStripButton.Image"), System.Drawing.Image)
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.Margin = New System.Windows.Forms.Padding(5, 1, 5, 2)
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.Name = "Anzeige_MAG_LIN_PHASE_ToolStripButton"
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.Text = "ToolStripButton2"
        Me.Anzeige_MAG_LIN_PHASE_ToolStripButton.ToolTipText = "show MAG LIN / Phase"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 25)
        '
        'Anzeige_RE_IM_ToolStripButton
        '
        Me.Anzeige_RE_IM_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Anzeige_RE_IM_ToolStripButton.Image = CType(resources.GetObject("Anzeige_RE_IM_ToolStripButton.Image"), System.Drawing.Image)
        Me.Anzeige_RE_IM_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Anzeige_RE_IM_ToolStripButton.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.Anzeige_RE_IM_ToolStripButton.Name = "Anzeige_RE_IM_ToolStripButton"
        Me.Anzeige_RE_IM_ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.Anzeige_RE_IM_ToolStripButton.Text = "ToolStripButton2"
        Me.Anzeige_RE_IM_ToolStripButton.ToolTipText = "show RE / IM"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(621, -10)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(70, 35)
        Me.Button9.TabIndex = 6
        Me.Button9.Text = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Nachrichten_Panel)
        Me.Panel4.Controls.Add(Me.Nachrichten_Panel_links)
        Me.Panel4.Controls.Add(Me.TBox_RLC_ASY_File)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(897, 213)
        Me.Panel4.TabIndex = 0
        '
        'Nachrichten_Panel
        '
        Me.Nachrichten_Panel.BackColor = System.Drawing.Color.White
        Me.Nachrichten_Panel.Controls.Add(Me.Nachrichten_ToolStrip)
        Me.Nachrichten_Panel.Controls.Add(Me.Nachrichten_ListView_S_Par)
        Me.Nachrichten_Panel.Location = New System.Drawing.Point(409, 16)
        Me.Nachrichten_Panel.Name = "Nachrichten_Panel"
        Me.Nachrichten_Panel.Size = New System.Drawing.Size(470, 120)
        Me.Nachrichten_Panel.TabIndex = 14
        '
        'Nachrichten_ToolStrip
        '
        Me.Nachrichten_ToolStrip.ImageScalingSize = New System.Drawing.Size(10, 12)
        Me.Nachrichten_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.Nachrichten_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.Nachrichten_ToolStrip.Name = "Nachrichten_ToolStrip"
        Me.Nachrichten_ToolStrip.Size = New System.Drawing.Size(470, 25)
        Me.Nachrichten_ToolStrip.TabIndex = 6
        Me.Nachrichten_ToolStrip.Text = "ToolStrip3"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Nachrichten_clear"
        Me.ToolStripButton1.ToolTipText = "clear entries"
        '
        'Nachrichten_ListView_S_Par
        '
        Me.Nachrichten_ListView_S_Par.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Nachrichten_ListView_S_Par.Location = New System.Drawing.Point(0, 28)
        Me.Nachrichten_ListView_S_Par.Name = "Nachrichten_ListView_S_Par"
        Me.Nachrichten_ListView_S_Par.Size = New System.Drawing.Size(470, 92)
        Me.Nachrichten_ListView_S_Par.TabIndex = 2
        Me.Nachrichten_ListView_S_Par.UseCompatibleStateImageBehavior = False
        '
        'Nachrichten_Panel_links
        '
        Me.Nachrichten_Panel_links.Controls.Add(Me.Button7)
        Me.Nachrichten_Panel_links.Controls.Add(Me.Button6)
        Me.Nachrichten_Panel_links.Controls.Add(Me.Button2)
        Me.Nachrichten_Panel_links.Controls.Add(Me.lbl_Fortschritt_S_Parameter)
        Me.Nachrichten_Panel_links.Controls.Add(Me.ProgressBar_S_Parameter)
        Me.Nachrichten_Panel_links.Controls.Add(Me.TextBox_S_Parameter_TMP)
        Me.Nachrichten_Panel_links.Location = New System.Drawing.Point(26, 55)
        Me.Nachrichten_Panel_links.Name = "Nachrichten_Panel_links"
        Me.Nachrichten_Panel_links.Size = New System.Drawing.Size(282, 126)
        Me.Nachrichten_Panel_links.TabIndex = 13
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(60, 46)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(160, 25)
        Me.Button7.TabIndex = 45
        Me.Button7.Text = "Suche Alle selektierten"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(12, 51)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(43, 30)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(64, 81)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 31)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "copy to clip"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'lbl_Fortschritt_S_Parameter
        '
        Me.lbl_Fortschritt_S_Parameter.AutoSize = True
        Me.lbl_Fortschritt_S_Parameter.Location = New System.Drawing.Point(11, 10)
        Me.lbl_Fortschritt_S_Parameter.Name = "lbl_Fortschritt_S_Parameter"
        Me.lbl_Fortschritt_S_Parameter.Size = New System.Drawing.Size(52, 13)
        Me.lbl_Fortschritt_S_Parameter.TabIndex = 4
        Me.lbl_Fortschritt_S_Parameter.Text = "Label1_S"
        Me.lbl_Fortschritt_S_Parameter.Visible = False
        '
        'ProgressBar_S_Parameter
        '
        Me.ProgressBar_S_Parameter.Location = New System.Drawing.Point(14, 30)
        Me.ProgressBar_S_Parameter.Name = "ProgressBar_S_Parameter"
        Me.ProgressBar_S_Parameter.Size = New System.Drawing.Size(100, 12)
        Me.ProgressBar_S_Parameter.TabIndex = 6
        Me.ProgressBar_S_Parameter.Visible = False
        '
        'TextBox_S_Parameter_TMP
        '
        Me.TextBox_S_Parameter_TMP.Location = New System.Drawing.Point(157, 10)
        Me.TextBox_S_Parameter_TMP.Multiline = True
        Me.TextBox_S_Parameter_TMP.Name = "TextBox_S_Parameter_TMP"
        Me.TextBox_S_Parameter_TMP.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_S_Parameter_TMP.Size = New System.Drawing.Size(353, 102)
        Me.TextBox_S_Parameter_TMP.TabIndex = 5
        Me.TextBox_S_Parameter_TMP.Visible = False
        '
        'TBox_RLC_ASY_File
        '
        Me.TBox_RLC_ASY_File.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TBox_RLC_ASY_File.Location = New System.Drawing.Point(13, 7)
        Me.TBox_RLC_ASY_File.Multiline = True
        Me.TBox_RLC_ASY_File.Name = "TBox_RLC_ASY_File"
        Me.TBox_RLC_ASY_File.Size = New System.Drawing.Size(40, 39)
        Me.TBox_RLC_ASY_File.TabIndex = 6
        Me.TBox_RLC_ASY_File.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'S_Parameter_ContextMenu
        '
        Me.S_Parameter_ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.open_file_ToolStripMenuItem1, Me.save_file_ToolStripMenuItem1, Me.ToolStripMenuItem3, Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.ToolStripSeparator4, Me.erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1, Me.ToolStripMenuItem4, Me.ToolStripMenuItem6, Me.ToolStripSeparator9, Me.import_special_data_format, Me.ToolStripSeparator5, Me.EigenschaftenToolStripMenuItem, Me.ToolStripMenuItem_Math, Me.ToolStripMenuItem_Filter, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripSeparator3, Me.Berechne_S_ParameterToolStripMenuItem, Me.Berechne_Z_ParameterToolStripMenuItem, Me.Berechne_Y_ParameterToolStripMenuItem, Me.Berechne_h_ParameterToolStripMenuItem, Me.Berechne_ABCD_ParameterToolStripMenuItem, Me.Berechne_RL_ParameterToolStripMenuItem, Me.Berechne_RC_ParameterToolStripMenuItem, Me.Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem, Me.ToolStripSeparator2, Me.QuellenModelFürSpiceToolStripMenuItem, Me.RLCModelToolStripMenuItem, Me.PortHybridModelToolStripMenuItem, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripSeparator1, Me.DeleteSParameterToolStripMenuItem})
        Me.S_Parameter_ContextMenu.Name = "S_Parameter_ContextMenu"
        Me.S_Parameter_ContextMenu.Size = New System.Drawing.Size(248, 656)
        '
        'open_file_ToolStripMenuItem1
        '
        Me.open_file_ToolStripMenuItem1.Name = "open_file_ToolStripMenuItem1"
        Me.open_file_ToolStripMenuItem1.Size = New System.Drawing.Size(247, 22)
        Me.open_file_ToolStripMenuItem1.Text = "open sNp file"
        '
        'save_file_ToolStripMenuItem1
        '
        Me.save_file_ToolStripMenuItem1.Name = "save_file_ToolStripMenuItem1"
        Me.save_file_ToolStripMenuItem1.Size = New System.Drawing.Size(247, 22)
        Me.save_file_ToolStripMenuItem1.Text = "save touchstone"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem3.Text = "ToolStripMenuItem3"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(244, 6)
        '
        'erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1
        '
        Me.erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1.Name = "erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1"
        Me.erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1.Size = New System.Drawing.Size(247, 22)
        Me.erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1.Text = "calculate sNp data from s2p data"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem4.Text = "ToolStripMenuItem4"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem6.Text = "ToolStripMenuItem6"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(244, 6)
        '
        'import_special_data_format
        '
        Me.import_special_data_format.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem, Me.Import_CST_Spezial_DalvoTra})
        Me.import_special_data_format.Name = "import_special_data_format"
        Me.import_special_data_format.Size = New System.Drawing.Size(247, 22)
        Me.import_special_data_format.Text = "import special data format"
        '
        'MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem
        '
        Me.MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem.Enabled = False
        Me.MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem.Name = "MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem"
        Me.MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem.Size = New System.Drawing.Size(382, 22)
        Me.MeasurementDataFromIpedanceAnalyserXXXToolStripMenuItem.Text = "measurement data from ipedance analyser Keysight 4294A"
        '
        'Import_CST_Spezial_DalvoTra
        '
        Me.Import_CST_Spezial_DalvoTra.Name = "Import_CST_Spezial_DalvoTra"
        Me.Import_CST_Spezial_DalvoTra.Size = New System.Drawing.Size(382, 22)
        Me.Import_CST_Spezial_DalvoTra.Text = "CST file, frequency <space> mag <space> phase"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(244, 6)
        '
        'EigenschaftenToolStripMenuItem
        '
        Me.EigenschaftenToolStripMenuItem.Enabled = False
        Me.EigenschaftenToolStripMenuItem.Name = "EigenschaftenToolStripMenuItem"
        Me.EigenschaftenToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.EigenschaftenToolStripMenuItem.Text = "Eigenschaften"
        '
        'ToolStripMenuItem_Math
        '
        Me.ToolStripMenuItem_Math.Name = "ToolStripMenuItem_Math"
        Me.ToolStripMenuItem_Math.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem_Math.Text = "Math"
        '
        'ToolStripMenuItem_Filter
        '
        Me.ToolStripMenuItem_Filter.Enabled = False
        Me.ToolStripMenuItem_Filter.Name = "ToolStripMenuItem_Filter"
        Me.ToolStripMenuItem_Filter.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem_Filter.Text = "Filter"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem10.Text = "ToolStripMenuItem10"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem11.Text = "ToolStripMenuItem11"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(244, 6)
        '
        'Berechne_S_ParameterToolStripMenuItem
        '
        Me.Berechne_S_ParameterToolStripMenuItem.Name = "Berechne_S_ParameterToolStripMenuItem"
        Me.Berechne_S_ParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_S_ParameterToolStripMenuItem.Text = "calculate  S- Parameter"
        '
        'Berechne_Z_ParameterToolStripMenuItem
        '
        Me.Berechne_Z_ParameterToolStripMenuItem.Name = "Berechne_Z_ParameterToolStripMenuItem"
        Me.Berechne_Z_ParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_Z_ParameterToolStripMenuItem.Text = "calculate  Z- Parameter"
        '
        'Berechne_Y_ParameterToolStripMenuItem
        '
        Me.Berechne_Y_ParameterToolStripMenuItem.Name = "Berechne_Y_ParameterToolStripMenuItem"
        Me.Berechne_Y_ParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_Y_ParameterToolStripMenuItem.Text = "calculate  Y- Parameter"
        '
        'Berechne_h_ParameterToolStripMenuItem
        '
        Me.Berechne_h_ParameterToolStripMenuItem.Enabled = False
        Me.Berechne_h_ParameterToolStripMenuItem.Name = "Berechne_h_ParameterToolStripMenuItem"
        Me.Berechne_h_ParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_h_ParameterToolStripMenuItem.Text = "calculate  H- Parameter"
        '
        'Berechne_ABCD_ParameterToolStripMenuItem
        '
        Me.Berechne_ABCD_ParameterToolStripMenuItem.Enabled = False
        Me.Berechne_ABCD_ParameterToolStripMenuItem.Name = "Berechne_ABCD_ParameterToolStripMenuItem"
        Me.Berechne_ABCD_ParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_ABCD_ParameterToolStripMenuItem.Text = "calculate  ABCD- Parameter"
        '
        'Berechne_RL_ParameterToolStripMenuItem
        '
        Me.Berechne_RL_ParameterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromYParameterToolStripMenuItem, Me.FromZParameterToolStripMenuItem})
        Me.Berechne_RL_ParameterToolStripMenuItem.Name = "Berechne_RL_ParameterToolStripMenuItem"
        Me.Berechne_RL_ParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_RL_ParameterToolStripMenuItem.Text = "calculate  R / L - Parameter"
        '
        'FromYParameterToolStripMenuItem
        '
        Me.FromYParameterToolStripMenuItem.Name = "FromYParameterToolStripMenuItem"
        Me.FromYParameterToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.FromYParameterToolStripMenuItem.Text = "from Y- Parameter"
        '
        'FromZParameterToolStripMenuItem
        '
        Me.FromZParameterToolStripMenuItem.Name = "FromZParameterToolStripMenuItem"
        Me.FromZParameterToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.FromZParameterToolStripMenuItem.Text = "from Z- Parameter"
        '
        'Berechne_RC_ParameterToolStripMenuItem
        '
        Me.Berechne_RC_ParameterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromYParameterToolStripMenuItem1, Me.FromZParameterToolStripMenuItem1})
        Me.Berechne_RC_ParameterToolStripMenuItem.Name = "Berechne_RC_ParameterToolStripMenuItem"
        Me.Berechne_RC_ParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_RC_ParameterToolStripMenuItem.Text = "calculate  R / C - Parameter"
        '
        'FromYParameterToolStripMenuItem1
        '
        Me.FromYParameterToolStripMenuItem1.Name = "FromYParameterToolStripMenuItem1"
        Me.FromYParameterToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.FromYParameterToolStripMenuItem1.Text = "from Y- Parameter"
        '
        'FromZParameterToolStripMenuItem1
        '
        Me.FromZParameterToolStripMenuItem1.Name = "FromZParameterToolStripMenuItem1"
        Me.FromZParameterToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.FromZParameterToolStripMenuItem1.Text = "from Z- Parameter"
        '
        'Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem
        '
        Me.Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem.Name = "Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem"
        Me.Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem.Text = "calculate 2-Port shunt in 1-Port"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(244, 6)
        '
        'QuellenModelFürSpiceToolStripMenuItem
        '
        Me.QuellenModelFürSpiceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EQuelleToolStripMenuItem, Me.HQuelleToolStripMenuItem})
        Me.QuellenModelFürSpiceToolStripMenuItem.Name = "QuellenModelFürSpiceToolStripMenuItem"
        Me.QuellenModelFürSpiceToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.QuellenModelFürSpiceToolStripMenuItem.Text = "Source Model"
        '
        'EQuelleToolStripMenuItem
        '
        Me.EQuelleToolStripMenuItem.Name = "EQuelleToolStripMenuItem"
        Me.EQuelleToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.EQuelleToolStripMenuItem.Text = "Voltage Source Model"
        '
        'HQuelleToolStripMenuItem
        '
        Me.HQuelleToolStripMenuItem.Name = "HQuelleToolStripMenuItem"
        Me.HQuelleToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.HQuelleToolStripMenuItem.Text = "Current Source Model"
        '
        'RLCModelToolStripMenuItem
        '
        Me.RLCModelToolStripMenuItem.Enabled = False
        Me.RLCModelToolStripMenuItem.Name = "RLCModelToolStripMenuItem"
        Me.RLCModelToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.RLCModelToolStripMenuItem.Text = "RLC Model (beta test for 1 port)"
        '
        'PortHybridModelToolStripMenuItem
        '
        Me.PortHybridModelToolStripMenuItem.Enabled = False
        Me.PortHybridModelToolStripMenuItem.Name = "PortHybridModelToolStripMenuItem"
        Me.PortHybridModelToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.PortHybridModelToolStripMenuItem.Text = "Hybrid Model Wizard"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem17.Text = "ToolStripMenuItem17"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem18.Text = "ToolStripMenuItem18"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(244, 6)
        '
        'DeleteSParameterToolStripMenuItem
        '
        Me.DeleteSParameterToolStripMenuItem.Name = "DeleteSParameterToolStripMenuItem"
        Me.DeleteSParameterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.DeleteSParameterToolStripMenuItem.Text = "delete data"
        '
        'Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip
        '
        Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPointsToolStripMenuItem, Me.ToolStripSeparator6, Me.autoscale_x_y_ToolStripMenuItem, Me.autoscale_x_ToolStripMenuItem, Me.autoscale_y_ToolStripMenuItem, Me.ToolStripSeparator7, Me.marker_ToolStripMenuItem, Me.delete_all_marker_ToolStripMenuItem, Me.ToolStripSeparator8, Me.CopyToClipboardToolStripMenuItem})
        Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip.Size = New System.Drawing.Size(168, 176)
        '
        'ShowDataPointsToolStripMenuItem
        '
        Me.ShowDataPointsToolStripMenuItem.Name = "ShowDataPointsToolStripMenuItem"
        Me.ShowDataPointsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ShowDataPointsToolStripMenuItem.Text = "data points on"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(164, 6)
        '
        'autoscale_x_y_ToolStripMenuItem
        '
        Me.autoscale_x_y_ToolStripMenuItem.Name = "autoscale_x_y_ToolStripMenuItem"
        Me.autoscale_x_y_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_y_ToolStripMenuItem.Text = "auto scale x,y"
        '
        'autoscale_x_ToolStripMenuItem
        '
        Me.autoscale_x_ToolStripMenuItem.Name = "autoscale_x_ToolStripMenuItem"
        Me.autoscale_x_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_ToolStripMenuItem.Text = "auto scale x"
        '
        'autoscale_y_ToolStripMenuItem
        '
        Me.autoscale_y_ToolStripMenuItem.Name = "autoscale_y_ToolStripMenuItem"
        Me.autoscale_y_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_y_ToolStripMenuItem.Text = "auto scale y"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(164, 6)
        '
        'marker_ToolStripMenuItem
        '
        Me.marker_ToolStripMenuItem.Name = "marker_ToolStripMenuItem"
        Me.marker_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.marker_ToolStripMenuItem.Text = "cursor on"
        '
        'delete_all_marker_ToolStripMenuItem
        '
        Me.delete_all_marker_ToolStripMenuItem.Name = "delete_all_marker_ToolStripMenuItem"
        Me.delete_all_marker_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.delete_all_marker_ToolStripMenuItem.Text = "delete all marker"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(164, 6)
        '
        'CopyToClipboardToolStripMenuItem
        '
        Me.CopyToClipboardToolStripMenuItem.Name = "CopyToClipboardToolStripMenuItem"
        Me.CopyToClipboardToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CopyToClipboardToolStripMenuItem.Text = "copy to clipboard"
        '
        'S_Parameter_ContextMenu_UnterKnoten
        '
        Me.S_Parameter_ContextMenu_UnterKnoten.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SkinModel4LadderToolStripMenuItem, Me.ImpedanceModelToolStripMenuItem, Me.SchreibeTestDatenToolStripMenuItem, Me.ErstelleTestDatenToolStripMenuItem, Me.SpeicherRLCToolStripMenuItem, Me.ShowVecFitDataToolStripMenuItem})
        Me.S_Parameter_ContextMenu_UnterKnoten.Name = "S_Parameter_ContextMenu_UnterKnoten"
        Me.S_Parameter_ContextMenu_UnterKnoten.Size = New System.Drawing.Size(238, 136)
        '
        'SkinModel4LadderToolStripMenuItem
        '
        Me.SkinModel4LadderToolStripMenuItem.Enabled = False
        Me.SkinModel4LadderToolStripMenuItem.Name = "SkinModel4LadderToolStripMenuItem"
        Me.SkinModel4LadderToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SkinModel4LadderToolStripMenuItem.Text = "Skin Model Yen's 4-long ladder"
        Me.SkinModel4LadderToolStripMenuItem.Visible = False
        '
        'ImpedanceModelToolStripMenuItem
        '
        Me.ImpedanceModelToolStripMenuItem.Enabled = False
        Me.ImpedanceModelToolStripMenuItem.Name = "ImpedanceModelToolStripMenuItem"
        Me.ImpedanceModelToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.ImpedanceModelToolStripMenuItem.Text = "Impedance Model"
        Me.ImpedanceModelToolStripMenuItem.Visible = False
        '
        'SchreibeTestDatenToolStripMenuItem
        '
        Me.SchreibeTestDatenToolStripMenuItem.Enabled = False
        Me.SchreibeTestDatenToolStripMenuItem.Name = "SchreibeTestDatenToolStripMenuItem"
        Me.SchreibeTestDatenToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SchreibeTestDatenToolStripMenuItem.Text = "Schreibe_Test_Daten"
        Me.SchreibeTestDatenToolStripMenuItem.Visible = False
        '
        'ErstelleTestDatenToolStripMenuItem
        '
        Me.ErstelleTestDatenToolStripMenuItem.Enabled = False
        Me.ErstelleTestDatenToolStripMenuItem.Name = "ErstelleTestDatenToolStripMenuItem"
        Me.ErstelleTestDatenToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.ErstelleTestDatenToolStripMenuItem.Text = "Erstelle_Test_Daten"
        Me.ErstelleTestDatenToolStripMenuItem.Visible = False
        '
        'SpeicherRLCToolStripMenuItem
        '
        Me.SpeicherRLCToolStripMenuItem.Name = "SpeicherRLCToolStripMenuItem"
        Me.SpeicherRLCToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SpeicherRLCToolStripMenuItem.Text = "save RLC"
        '
        'ShowVecFitDataToolStripMenuItem
        '
        Me.ShowVecFitDataToolStripMenuItem.Name = "ShowVecFitDataToolStripMenuItem"
        Me.ShowVecFitDataToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.ShowVecFitDataToolStripMenuItem.Text = "show VecFit data"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.new_ToolStripButton1, Me.ToolStripSeparator20, Me.open_File_ToolStripButton1, Me.speicher_File_ToolStripButton1, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1280, 31)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'new_ToolStripButton1
        '
        Me.new_ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.new_ToolStripButton1.Image = CType(resources.GetObject("new_ToolStripButton1.Image"), System.Drawing.Image)
        Me.new_ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.new_ToolStripButton1.Name = "new_ToolStripButton1"
        Me.new_ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.new_ToolStripButton1.Text = "ToolStripButton2"
        Me.new_ToolStripButton1.ToolTipText = "delete all data"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 31)
        '
        'open_File_ToolStripButton1
        '
        Me.open_File_ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.open_File_ToolStripButton1.Image = CType(resources.GetObject("open_File_ToolStripButton1.Image"), System.Drawing.Image)
        Me.open_File_ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.open_File_ToolStripButton1.Name = "open_File_ToolStripButton1"
        Me.open_File_ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.open_File_ToolStripButton1.Text = "ToolStripButton1"
        Me.open_File_ToolStripButton1.ToolTipText = "open project"
        '
        'speicher_File_ToolStripButton1
        '
        Me.speicher_File_ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.speicher_File_ToolStripButton1.Image = CType(resources.GetObject("speicher_File_ToolStripButton1.Image"), System.Drawing.Image)
        Me.speicher_File_ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.speicher_File_ToolStripButton1.Name = "speicher_File_ToolStripButton1"
        Me.speicher_File_ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.speicher_File_ToolStripButton1.Text = "ToolStripButton1"
        Me.speicher_File_ToolStripButton1.ToolTipText = "save project"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(247, 28)
        Me.ToolStripLabel1.Text = "                                                                                "
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.SplitContainer1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 31)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1280, 718)
        Me.Panel5.TabIndex = 5
        '
        'S_Parameter_ImageList
        '
        Me.S_Parameter_ImageList.ImageStream = CType(resources.GetObject("S_Parameter_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.S_Parameter_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.S_Parameter_ImageList.Images.SetKeyName(0, "Blank_Knoten.png")
        Me.S_Parameter_ImageList.Images.SetKeyName(1, "RLC_Knoten.png")
        Me.S_Parameter_ImageList.Images.SetKeyName(2, "F_X_Knoten.png")
        '
        'ContextMenuStrip_just_for_view
        '
        Me.ContextMenuStrip_just_for_view.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem, Me.ToolStripSeparator10, Me.EsportDataToCSVToolStripMenuItem, Me.ToolStripSeparator11, Me.DeleteDataToolStripMenuItem})
        Me.ContextMenuStrip_just_for_view.Name = "ContextMenuStrip_just_for_view"
        Me.ContextMenuStrip_just_for_view.Size = New System.Drawing.Size(215, 104)
        '
        'CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem
        '
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1})
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem.Name = "CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem"
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem.Text = "import special data format"
        '
        'CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1
        '
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1.Name = "CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1"
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1.Size = New System.Drawing.Size(331, 22)
        Me.CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1.Text = "CST file, frequency <space> mag <space> phase"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(211, 6)
        '
        'EsportDataToCSVToolStripMenuItem
        '
        Me.EsportDataToCSVToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToCSVfreqToolStripMenuItem, Me.ToCSVDataFreqMAGPhaseToolStripMenuItem, Me.ToCSVDataFreqHzMAGToolStripMenuItem, Me.ToCSVDataFreqHzMAGPhaseToolStripMenuItem})
        Me.EsportDataToCSVToolStripMenuItem.Name = "EsportDataToCSVToolStripMenuItem"
        Me.EsportDataToCSVToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EsportDataToCSVToolStripMenuItem.Text = "esport data to CSV"
        '
        'ExportToCSVfreqToolStripMenuItem
        '
        Me.ExportToCSVfreqToolStripMenuItem.Name = "ExportToCSVfreqToolStripMenuItem"
        Me.ExportToCSVfreqToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.ExportToCSVfreqToolStripMenuItem.Text = "to CSV Data  :  Freq[Hz}< ; >MAG"
        '
        'ToCSVDataFreqMAGPhaseToolStripMenuItem
        '
        Me.ToCSVDataFreqMAGPhaseToolStripMenuItem.Name = "ToCSVDataFreqMAGPhaseToolStripMenuItem"
        Me.ToCSVDataFreqMAGPhaseToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.ToCSVDataFreqMAGPhaseToolStripMenuItem.Text = "to CSV Data  :  Freq[Hz]< ; >MAG< ; >Phase"
        '
        'ToCSVDataFreqHzMAGToolStripMenuItem
        '
        Me.ToCSVDataFreqHzMAGToolStripMenuItem.Name = "ToCSVDataFreqHzMAGToolStripMenuItem"
        Me.ToCSVDataFreqHzMAGToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.ToCSVDataFreqHzMAGToolStripMenuItem.Text = "to CSV Data  :  Freq[MHz}< ; >MAG"
        '
        'ToCSVDataFreqHzMAGPhaseToolStripMenuItem
        '
        Me.ToCSVDataFreqHzMAGPhaseToolStripMenuItem.Name = "ToCSVDataFreqHzMAGPhaseToolStripMenuItem"
        Me.ToCSVDataFreqHzMAGPhaseToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.ToCSVDataFreqHzMAGPhaseToolStripMenuItem.Text = "to CSV Data  :  Freq[MHz]< ; >MAG< ; >Phase"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(211, 6)
        '
        'DeleteDataToolStripMenuItem
        '
        Me.DeleteDataToolStripMenuItem.Name = "DeleteDataToolStripMenuItem"
        Me.DeleteDataToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.DeleteDataToolStripMenuItem.Text = "delete data"
        '
        'Container_S_Parameter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1280, 749)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Container_S_Parameter"
        Me.Text = "S- Parameter"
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
        Me.Filter_Data_Panel.ResumeLayout(False)
        Me.Filter_Data_Panel.PerformLayout()
        Me.S_Parameter_Filter_Show_Panel.ResumeLayout(False)
        Me.S_Parameter_Filter_Show_Panel.PerformLayout()
        Me.RLC_VektorFit_Settings_Panel.ResumeLayout(False)
        Me.RLC_VektorFit_Settings_Panel.PerformLayout()
        Me.Impedance_Model_Eigenschaften_Panel.ResumeLayout(False)
        Me.Impedance_Model_Eigenschaften_Panel.PerformLayout()
        Me.Knoten_Eigenschaften_Panel.ResumeLayout(False)
        Me.Knoten_Eigenschaften_Panel.PerformLayout()
        Me.AC_Model_Eigenschaften_Panel.ResumeLayout(False)
        Me.AC_Model_Eigenschaften_Panel.PerformLayout()
        Me.RLC_Model_Eigenschaften_Panel.ResumeLayout(False)
        Me.RLC_Model_Eigenschaften_Panel.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox_S_Parameter_clipboard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_S_Parameter_Marker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_S_Parameter_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_for_Settings.ResumeLayout(False)
        Me.GroupBox_S_par_Phase.ResumeLayout(False)
        Me.GroupBox_S_par_Phase.PerformLayout()
        Me.GroupBox_S_par_Frequenz.ResumeLayout(False)
        Me.GroupBox_S_par_Frequenz.PerformLayout()
        Me.GroupBox_S_par_Mag.ResumeLayout(False)
        Me.GroupBox_S_par_Mag.PerformLayout()
        Me.Panel_for_PictureBoxen.ResumeLayout(False)
        CType(Me.PictureBox_Phase_S_Parameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Mag_S_Parameter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Nachrichten_Panel.ResumeLayout(False)
        Me.Nachrichten_Panel.PerformLayout()
        Me.Nachrichten_ToolStrip.ResumeLayout(False)
        Me.Nachrichten_ToolStrip.PerformLayout()
        Me.Nachrichten_Panel_links.ResumeLayout(False)
        Me.Nachrichten_Panel_links.PerformLayout()
        Me.S_Parameter_ContextMenu.ResumeLayout(False)
        Me.Container_S_Parameter_rechts_click_picture_Box_ContextMenuStrip.ResumeLayout(False)
        Me.S_Parameter_ContextMenu_UnterKnoten.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.ContextMenuStrip_just_for_view.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
