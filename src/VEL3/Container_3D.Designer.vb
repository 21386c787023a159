Partial Class Container_3D
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_3D))
        Me.open_File_ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.Container_3D_ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.new_ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.speicher_File_ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Grid_ON_OFF_ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TreeView_3D = New System.Windows.Forms.TreeView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel_3D_Add_GND = New System.Windows.Forms.Panel()
        Me.Button_add_freespace = New System.Windows.Forms.Button()
        Me.Button_add_GND_perfect = New System.Windows.Forms.Button()
        Me.Panel_3D_Start_Simu = New System.Windows.Forms.Panel()
        Me.TabControl_3D_Simulation_Start = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC = New System.Windows.Forms.CheckBox()
        Me.TextBox_3D_step_Punkte_Anzahl = New System.Windows.Forms.TextBox()
        Me.TextBox_3D_step_Punkte_Anzahl_Überschrift = New System.Windows.Forms.Label()
        Me.ComboBox_max_parallel = New System.Windows.Forms.ComboBox()
        Me.TextBox_3D_fstart = New System.Windows.Forms.TextBox()
        Me.TextBox_3D_fstop = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_Abbruch_MoM = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel_3D_f_step_fine_Überschrift = New System.Windows.Forms.Label()
        Me.ComboBox_3D_f_step_Verteilung = New System.Windows.Forms.ComboBox()
        Me.Button_Start_MoM = New System.Windows.Forms.Button()
        Me.Panel_3D_f_step_fine = New System.Windows.Forms.Panel()
        Me.CheckBox_3D_100_1000MHZ_fine = New System.Windows.Forms.CheckBox()
        Me.CheckBox_3D_001_01MHZ_fine = New System.Windows.Forms.CheckBox()
        Me.CheckBox_3D_10_100MHZ_fine = New System.Windows.Forms.CheckBox()
        Me.CheckBox_3D_01_1MHZ_fine = New System.Windows.Forms.CheckBox()
        Me.CheckBox_3D_1_10MHZ_fine = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button_3D_exportFrequenzpunkte = New System.Windows.Forms.Button()
        Me.TextBox_3D_min_Anzahl_für_Segmente_RLC = New System.Windows.Forms.TextBox()
        Me.TextBox_3D_min_Anzahl_für_Segmente_Quellen = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox_3D_lambda_x = New System.Windows.Forms.TextBox()
        Me.TextBox_Anschlußdurchmesser = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel_3D_Add_Ports = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel_3D_Add_RLC = New System.Windows.Forms.Panel()
        Me.PictureBox_RLC_Parallel = New System.Windows.Forms.PictureBox()
        Me.PictureBox_RLC_Seriel = New System.Windows.Forms.PictureBox()
        Me.Panel_3D_Add_Quellen = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox_add_Stromquelle_3D = New System.Windows.Forms.PictureBox()
        Me.PictureBox_add_Spannungsquelle_3D = New System.Windows.Forms.PictureBox()
        Me.Panel_3D_Knoten_Eigenschaften = New System.Windows.Forms.Panel()
        Me.Label_Array_Size_3D = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel_Linien_Farbe_3D = New System.Windows.Forms.Panel()
        Me.CbBox_Linien_Art_3D = New System.Windows.Forms.ComboBox()
        Me.CbBox_Linien_Staerke_3D = New System.Windows.Forms.ComboBox()
        Me.Label_Pfad_der_Linie_3D = New System.Windows.Forms.Label()
        Me.Label_Text_der_Linie_3D = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label_Art_der_Linie_3D = New System.Windows.Forms.Label()
        Me.Label_Staerke_der_Linie_3D = New System.Windows.Forms.Label()
        Me.Label_Farbe_der_Linie_3D = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Lbl_Ausgewaehlter_Knoten_3D = New System.Windows.Forms.Label()
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D = New System.Windows.Forms.Label()
        Me.Panel_3D_Add_Modelle = New System.Windows.Forms.Panel()
        Me.PictureBox_add_Wire = New System.Windows.Forms.PictureBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TabControl_3D = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ElementHost_3D_Objekte = New System.Windows.Forms.Integration.ElementHost()
        Me.UserControl11 = New VEL3.UserControl1()
        Me.Panel_3D_min_max_werte = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Text_Box_3D_min_wert = New System.Windows.Forms.TextBox()
        Me.Text_Box_3D_max_wert = New System.Windows.Forms.TextBox()
        Me.Label_3D_min_wert = New System.Windows.Forms.Label()
        Me.Label_3D_max_wert = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel_3D_Ergebnisse = New System.Windows.Forms.Panel()
        Me.PictureBox_3D_Legende = New System.Windows.Forms.PictureBox()
        Me.Panel_for_PictureBoxen = New System.Windows.Forms.Panel()
        Me.PictureBox_3D_clipboard = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Phase_3D = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Mag_3D = New System.Windows.Forms.PictureBox()
        Me.Panel_for_Settings = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.TextBox_Phase_Max_3D = New System.Windows.Forms.TextBox()
        Me.TextBox_Phase_Min_3D = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RadioButton_X_Achse_Log = New System.Windows.Forms.RadioButton()
        Me.RadioButton_X_Achse_Lin = New System.Windows.Forms.RadioButton()
        Me.TextBox_Frequenz_Max_3D = New System.Windows.Forms.TextBox()
        Me.TextBox_Frequenz_Min_3D = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label_Was_soll_Dargestellt_werden = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TextBox_Mag_Max_3D = New System.Windows.Forms.TextBox()
        Me.TextBox_Mag_Min_3D = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Simulation_Fortschritt = New System.Windows.Forms.Panel()
        Me.Protokol_3D_TextBox = New System.Windows.Forms.TextBox()
        Me.Container_3D_OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Container_3D_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.import_Model_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.export_Model_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportModelAs3dsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportModelAs11ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.add_Test_Setup_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CISPR25MonopoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EN55022ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CISPR25LogPer2001000MHzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CISPR25TriLog301000MHzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CISPR25Horn10002500MHzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EN55022301000MHzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Add_Model_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.create_model_group_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.separate_model_group_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeletelSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteAllSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteAllUnSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteAllModellsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_delete_results = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransformModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransformAllSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EMCOSreimdatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTSpiceExporttxtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSTDesignStudioFromClipBoardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSTMicroWaveStudioFromClipBoardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EigenschaftenSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Container_3D_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Container_3D_SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Strom_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorDialog_Strom_3D = New System.Windows.Forms.ColorDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Container_3D_click_picture_Box_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowDataPointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Container_3D_click_picture_Box_Legende_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Container_3D_ToolStrip.SuspendLayout()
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
        Me.Panel_3D_Add_GND.SuspendLayout()
        Me.Panel_3D_Start_Simu.SuspendLayout()
        Me.TabControl_3D_Simulation_Start.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel_3D_f_step_fine.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel_3D_Add_Ports.SuspendLayout()
        Me.Panel_3D_Add_RLC.SuspendLayout()
        CType(Me.PictureBox_RLC_Parallel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_RLC_Seriel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_3D_Add_Quellen.SuspendLayout()
        CType(Me.PictureBox_add_Stromquelle_3D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_add_Spannungsquelle_3D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_3D_Knoten_Eigenschaften.SuspendLayout()
        Me.Panel_3D_Add_Modelle.SuspendLayout()
        CType(Me.PictureBox_add_Wire, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl_3D.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel_3D_min_max_werte.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel_3D_Ergebnisse.SuspendLayout()
        CType(Me.PictureBox_3D_Legende, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_for_PictureBoxen.SuspendLayout()
        CType(Me.PictureBox_3D_clipboard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Phase_3D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Mag_3D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_for_Settings.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Container_3D_ContextMenuStrip.SuspendLayout()
        Me.Strom_ContextMenuStrip.SuspendLayout()
        Me.Container_3D_click_picture_Box_ContextMenuStrip.SuspendLayout()
        Me.Container_3D_click_picture_Box_Legende_ContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'open_File_ToolStripButton1
        '
        Me.open_File_ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.open_File_ToolStripButton1.Image = CType(resources.GetObject("open_File_ToolStripButton1.Image"), System.Drawing.Image)
        Me.open_File_ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.open_File_ToolStripButton1.Name = "open_File_ToolStripButton1"
        Me.open_File_ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.open_File_ToolStripButton1.Text = "ToolStripButton1"
        '
        'Container_3D_ToolStrip
        '
        Me.Container_3D_ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.Container_3D_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.new_ToolStripButton1, Me.ToolStripSeparator6, Me.open_File_ToolStripButton1, Me.speicher_File_ToolStripButton1, Me.ToolStripSeparator8, Me.ToolStripLabel2, Me.ToolStripSeparator7, Me.Grid_ON_OFF_ToolStripButton1})
        Me.Container_3D_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.Container_3D_ToolStrip.Name = "Container_3D_ToolStrip"
        Me.Container_3D_ToolStrip.Size = New System.Drawing.Size(1354, 31)
        Me.Container_3D_ToolStrip.TabIndex = 3
        Me.Container_3D_ToolStrip.Text = "ToolStrip1"
        '
        'new_ToolStripButton1
        '
        Me.new_ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.new_ToolStripButton1.Image = CType(resources.GetObject("new_ToolStripButton1.Image"), System.Drawing.Image)
        Me.new_ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.new_ToolStripButton1.Name = "new_ToolStripButton1"
        Me.new_ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.new_ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'speicher_File_ToolStripButton1
        '
        Me.speicher_File_ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.speicher_File_ToolStripButton1.Image = CType(resources.GetObject("speicher_File_ToolStripButton1.Image"), System.Drawing.Image)
        Me.speicher_File_ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.speicher_File_ToolStripButton1.Name = "speicher_File_ToolStripButton1"
        Me.speicher_File_ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.speicher_File_ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(205, 28)
        Me.ToolStripLabel2.Text = "                                                                  "
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'Grid_ON_OFF_ToolStripButton1
        '
        Me.Grid_ON_OFF_ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Grid_ON_OFF_ToolStripButton1.Image = CType(resources.GetObject("Grid_ON_OFF_ToolStripButton1.Image"), System.Drawing.Image)
        Me.Grid_ON_OFF_ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Grid_ON_OFF_ToolStripButton1.Name = "Grid_ON_OFF_ToolStripButton1"
        Me.Grid_ON_OFF_ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.Grid_ON_OFF_ToolStripButton1.Text = "ToolStripButton1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 31)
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
        Me.SplitContainer1.Size = New System.Drawing.Size(1354, 638)
        Me.SplitContainer1.SplitterDistance = 399
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 4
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
        Me.SplitContainer2.Size = New System.Drawing.Size(399, 638)
        Me.SplitContainer2.SplitterDistance = 168
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TreeView_3D)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(399, 168)
        Me.Panel1.TabIndex = 0
        '
        'TreeView_3D
        '
        Me.TreeView_3D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_3D.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_3D.Name = "TreeView_3D"
        Me.TreeView_3D.Size = New System.Drawing.Size(399, 168)
        Me.TreeView_3D.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Panel_3D_Add_GND)
        Me.Panel2.Controls.Add(Me.Panel_3D_Start_Simu)
        Me.Panel2.Controls.Add(Me.Panel_3D_Add_Ports)
        Me.Panel2.Controls.Add(Me.Panel_3D_Add_RLC)
        Me.Panel2.Controls.Add(Me.Panel_3D_Add_Quellen)
        Me.Panel2.Controls.Add(Me.Panel_3D_Knoten_Eigenschaften)
        Me.Panel2.Controls.Add(Me.Panel_3D_Add_Modelle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(399, 467)
        Me.Panel2.TabIndex = 0
        '
        'Panel_3D_Add_GND
        '
        Me.Panel_3D_Add_GND.Controls.Add(Me.Button_add_freespace)
        Me.Panel_3D_Add_GND.Controls.Add(Me.Button_add_GND_perfect)
        Me.Panel_3D_Add_GND.Location = New System.Drawing.Point(183, 95)
        Me.Panel_3D_Add_GND.Name = "Panel_3D_Add_GND"
        Me.Panel_3D_Add_GND.Size = New System.Drawing.Size(94, 69)
        Me.Panel_3D_Add_GND.TabIndex = 18
        '
        'Button_add_freespace
        '
        Me.Button_add_freespace.Location = New System.Drawing.Point(153, 11)
        Me.Button_add_freespace.Name = "Button_add_freespace"
        Me.Button_add_freespace.Size = New System.Drawing.Size(122, 38)
        Me.Button_add_freespace.TabIndex = 10
        Me.Button_add_freespace.Text = "freespace condition"
        Me.Button_add_freespace.UseVisualStyleBackColor = True
        '
        'Button_add_GND_perfect
        '
        Me.Button_add_GND_perfect.Location = New System.Drawing.Point(21, 11)
        Me.Button_add_GND_perfect.Name = "Button_add_GND_perfect"
        Me.Button_add_GND_perfect.Size = New System.Drawing.Size(122, 38)
        Me.Button_add_GND_perfect.TabIndex = 9
        Me.Button_add_GND_perfect.Text = "perfectly conducting ground"
        Me.Button_add_GND_perfect.UseVisualStyleBackColor = True
        '
        'Panel_3D_Start_Simu
        '
        Me.Panel_3D_Start_Simu.Controls.Add(Me.TabControl_3D_Simulation_Start)
        Me.Panel_3D_Start_Simu.Location = New System.Drawing.Point(55, 179)
        Me.Panel_3D_Start_Simu.Name = "Panel_3D_Start_Simu"
        Me.Panel_3D_Start_Simu.Size = New System.Drawing.Size(331, 276)
        Me.Panel_3D_Start_Simu.TabIndex = 13
        '
        'TabControl_3D_Simulation_Start
        '
        Me.TabControl_3D_Simulation_Start.Controls.Add(Me.TabPage3)
        Me.TabControl_3D_Simulation_Start.Controls.Add(Me.TabPage4)
        Me.TabControl_3D_Simulation_Start.Location = New System.Drawing.Point(16, 12)
        Me.TabControl_3D_Simulation_Start.Name = "TabControl_3D_Simulation_Start"
        Me.TabControl_3D_Simulation_Start.SelectedIndex = 0
        Me.TabControl_3D_Simulation_Start.Size = New System.Drawing.Size(348, 217)
        Me.TabControl_3D_Simulation_Start.TabIndex = 28
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox_NEC_Hat_Probleme_mit_UAC)
        Me.TabPage3.Controls.Add(Me.TextBox_3D_step_Punkte_Anzahl)
        Me.TabPage3.Controls.Add(Me.TextBox_3D_step_Punkte_Anzahl_Überschrift)
        Me.TabPage3.Controls.Add(Me.ComboBox_max_parallel)
        Me.TabPage3.Controls.Add(Me.TextBox_3D_fstart)
        Me.TabPage3.Controls.Add(Me.TextBox_3D_fstop)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Button_Abbruch_MoM)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Panel_3D_f_step_fine_Überschrift)
        Me.TabPage3.Controls.Add(Me.ComboBox_3D_f_step_Verteilung)
        Me.TabPage3.Controls.Add(Me.Button_Start_MoM)
        Me.TabPage3.Controls.Add(Me.Panel_3D_f_step_fine)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(340, 191)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Simulation Settings"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox_NEC_Hat_Probleme_mit_UAC
        '
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.AutoSize = True
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.Location = New System.Drawing.Point(196, 106)
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.Name = "CheckBox_NEC_Hat_Probleme_mit_UAC"
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.Size = New System.Drawing.Size(47, 17)
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.TabIndex = 24
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.Text = "Test"
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.UseVisualStyleBackColor = True
        Me.CheckBox_NEC_Hat_Probleme_mit_UAC.Visible = False
        '
        'TextBox_3D_step_Punkte_Anzahl
        '
        Me.TextBox_3D_step_Punkte_Anzahl.Location = New System.Drawing.Point(201, 33)
        Me.TextBox_3D_step_Punkte_Anzahl.Name = "TextBox_3D_step_Punkte_Anzahl"
        Me.TextBox_3D_step_Punkte_Anzahl.Size = New System.Drawing.Size(68, 20)
        Me.TextBox_3D_step_Punkte_Anzahl.TabIndex = 19
        Me.TextBox_3D_step_Punkte_Anzahl.Text = "4"
        '
        'TextBox_3D_step_Punkte_Anzahl_Überschrift
        '
        Me.TextBox_3D_step_Punkte_Anzahl_Überschrift.AutoSize = True
        Me.TextBox_3D_step_Punkte_Anzahl_Überschrift.Location = New System.Drawing.Point(198, 17)
        Me.TextBox_3D_step_Punkte_Anzahl_Überschrift.Name = "TextBox_3D_step_Punkte_Anzahl_Überschrift"
        Me.TextBox_3D_step_Punkte_Anzahl_Überschrift.Size = New System.Drawing.Size(47, 13)
        Me.TextBox_3D_step_Punkte_Anzahl_Überschrift.TabIndex = 20
        Me.TextBox_3D_step_Punkte_Anzahl_Überschrift.Text = "f Punkte"
        '
        'ComboBox_max_parallel
        '
        Me.ComboBox_max_parallel.FormattingEnabled = True
        Me.ComboBox_max_parallel.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "10", "12", "14", "16", "18", "20", "22", "24"})
        Me.ComboBox_max_parallel.Location = New System.Drawing.Point(142, 215)
        Me.ComboBox_max_parallel.Name = "ComboBox_max_parallel"
        Me.ComboBox_max_parallel.Size = New System.Drawing.Size(43, 21)
        Me.ComboBox_max_parallel.TabIndex = 16
        Me.ComboBox_max_parallel.Text = "4"
        '
        'TextBox_3D_fstart
        '
        Me.TextBox_3D_fstart.Location = New System.Drawing.Point(17, 33)
        Me.TextBox_3D_fstart.Name = "TextBox_3D_fstart"
        Me.TextBox_3D_fstart.Size = New System.Drawing.Size(74, 20)
        Me.TextBox_3D_fstart.TabIndex = 0
        Me.TextBox_3D_fstart.Text = "0.1"
        '
        'TextBox_3D_fstop
        '
        Me.TextBox_3D_fstop.Location = New System.Drawing.Point(108, 33)
        Me.TextBox_3D_fstop.Name = "TextBox_3D_fstop"
        Me.TextBox_3D_fstop.Size = New System.Drawing.Size(73, 20)
        Me.TextBox_3D_fstop.TabIndex = 1
        Me.TextBox_3D_fstop.Text = "100"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "f start [MHz]"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(105, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "f stop [MHz]"
        '
        'Button_Abbruch_MoM
        '
        Me.Button_Abbruch_MoM.Location = New System.Drawing.Point(246, 209)
        Me.Button_Abbruch_MoM.Name = "Button_Abbruch_MoM"
        Me.Button_Abbruch_MoM.Size = New System.Drawing.Size(82, 26)
        Me.Button_Abbruch_MoM.TabIndex = 23
        Me.Button_Abbruch_MoM.Text = "Stop"
        Me.Button_Abbruch_MoM.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 218)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "max parallel berechnung"
        '
        'Panel_3D_f_step_fine_Überschrift
        '
        Me.Panel_3D_f_step_fine_Überschrift.AutoSize = True
        Me.Panel_3D_f_step_fine_Überschrift.Location = New System.Drawing.Point(40, 90)
        Me.Panel_3D_f_step_fine_Überschrift.Name = "Panel_3D_f_step_fine_Überschrift"
        Me.Panel_3D_f_step_fine_Überschrift.Size = New System.Drawing.Size(54, 13)
        Me.Panel_3D_f_step_fine_Überschrift.TabIndex = 22
        Me.Panel_3D_f_step_fine_Überschrift.Text = "fine range"
        '
        'ComboBox_3D_f_step_Verteilung
        '
        Me.ComboBox_3D_f_step_Verteilung.FormattingEnabled = True
        Me.ComboBox_3D_f_step_Verteilung.Items.AddRange(New Object() {"Linear sweep", "Log Grid sweep", "Log Grid fine sweep"})
        Me.ComboBox_3D_f_step_Verteilung.Location = New System.Drawing.Point(17, 61)
        Me.ComboBox_3D_f_step_Verteilung.Name = "ComboBox_3D_f_step_Verteilung"
        Me.ComboBox_3D_f_step_Verteilung.Size = New System.Drawing.Size(164, 21)
        Me.ComboBox_3D_f_step_Verteilung.TabIndex = 18
        Me.ComboBox_3D_f_step_Verteilung.Text = "Linear sweep"
        '
        'Button_Start_MoM
        '
        Me.Button_Start_MoM.Location = New System.Drawing.Point(246, 179)
        Me.Button_Start_MoM.Name = "Button_Start_MoM"
        Me.Button_Start_MoM.Size = New System.Drawing.Size(82, 26)
        Me.Button_Start_MoM.TabIndex = 6
        Me.Button_Start_MoM.Text = "Start"
        Me.Button_Start_MoM.UseVisualStyleBackColor = True
        '
        'Panel_3D_f_step_fine
        '
        Me.Panel_3D_f_step_fine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_3D_f_step_fine.Controls.Add(Me.CheckBox_3D_100_1000MHZ_fine)
        Me.Panel_3D_f_step_fine.Controls.Add(Me.CheckBox_3D_001_01MHZ_fine)
        Me.Panel_3D_f_step_fine.Controls.Add(Me.CheckBox_3D_10_100MHZ_fine)
        Me.Panel_3D_f_step_fine.Controls.Add(Me.CheckBox_3D_01_1MHZ_fine)
        Me.Panel_3D_f_step_fine.Controls.Add(Me.CheckBox_3D_1_10MHZ_fine)
        Me.Panel_3D_f_step_fine.Location = New System.Drawing.Point(43, 104)
        Me.Panel_3D_f_step_fine.Name = "Panel_3D_f_step_fine"
        Me.Panel_3D_f_step_fine.Size = New System.Drawing.Size(110, 86)
        Me.Panel_3D_f_step_fine.TabIndex = 21
        '
        'CheckBox_3D_100_1000MHZ_fine
        '
        Me.CheckBox_3D_100_1000MHZ_fine.AutoSize = True
        Me.CheckBox_3D_100_1000MHZ_fine.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CheckBox_3D_100_1000MHZ_fine.Location = New System.Drawing.Point(-1, 66)
        Me.CheckBox_3D_100_1000MHZ_fine.Name = "CheckBox_3D_100_1000MHZ_fine"
        Me.CheckBox_3D_100_1000MHZ_fine.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox_3D_100_1000MHZ_fine.TabIndex = 19
        Me.CheckBox_3D_100_1000MHZ_fine.Text = "100 -1000 MHz             "
        Me.CheckBox_3D_100_1000MHZ_fine.UseVisualStyleBackColor = False
        '
        'CheckBox_3D_001_01MHZ_fine
        '
        Me.CheckBox_3D_001_01MHZ_fine.AutoSize = True
        Me.CheckBox_3D_001_01MHZ_fine.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CheckBox_3D_001_01MHZ_fine.Location = New System.Drawing.Point(-1, 1)
        Me.CheckBox_3D_001_01MHZ_fine.Name = "CheckBox_3D_001_01MHZ_fine"
        Me.CheckBox_3D_001_01MHZ_fine.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox_3D_001_01MHZ_fine.TabIndex = 15
        Me.CheckBox_3D_001_01MHZ_fine.Text = "0.01 - 0.1 MHz              "
        Me.CheckBox_3D_001_01MHZ_fine.UseVisualStyleBackColor = False
        '
        'CheckBox_3D_10_100MHZ_fine
        '
        Me.CheckBox_3D_10_100MHZ_fine.AutoSize = True
        Me.CheckBox_3D_10_100MHZ_fine.Location = New System.Drawing.Point(-1, 49)
        Me.CheckBox_3D_10_100MHZ_fine.Name = "CheckBox_3D_10_100MHZ_fine"
        Me.CheckBox_3D_10_100MHZ_fine.Size = New System.Drawing.Size(87, 17)
        Me.CheckBox_3D_10_100MHZ_fine.TabIndex = 18
        Me.CheckBox_3D_10_100MHZ_fine.Text = "10 -100 MHz"
        Me.CheckBox_3D_10_100MHZ_fine.UseVisualStyleBackColor = True
        '
        'CheckBox_3D_01_1MHZ_fine
        '
        Me.CheckBox_3D_01_1MHZ_fine.AutoSize = True
        Me.CheckBox_3D_01_1MHZ_fine.Location = New System.Drawing.Point(-1, 16)
        Me.CheckBox_3D_01_1MHZ_fine.Name = "CheckBox_3D_01_1MHZ_fine"
        Me.CheckBox_3D_01_1MHZ_fine.Size = New System.Drawing.Size(117, 17)
        Me.CheckBox_3D_01_1MHZ_fine.TabIndex = 16
        Me.CheckBox_3D_01_1MHZ_fine.Text = "0.1 - 1 MHz            "
        Me.CheckBox_3D_01_1MHZ_fine.UseVisualStyleBackColor = True
        '
        'CheckBox_3D_1_10MHZ_fine
        '
        Me.CheckBox_3D_1_10MHZ_fine.AutoSize = True
        Me.CheckBox_3D_1_10MHZ_fine.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CheckBox_3D_1_10MHZ_fine.Location = New System.Drawing.Point(-1, 32)
        Me.CheckBox_3D_1_10MHZ_fine.Name = "CheckBox_3D_1_10MHZ_fine"
        Me.CheckBox_3D_1_10MHZ_fine.Size = New System.Drawing.Size(129, 17)
        Me.CheckBox_3D_1_10MHZ_fine.TabIndex = 17
        Me.CheckBox_3D_1_10MHZ_fine.Text = "1 -10 MHz                  "
        Me.CheckBox_3D_1_10MHZ_fine.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button_3D_exportFrequenzpunkte)
        Me.TabPage4.Controls.Add(Me.TextBox_3D_min_Anzahl_für_Segmente_RLC)
        Me.TabPage4.Controls.Add(Me.TextBox_3D_min_Anzahl_für_Segmente_Quellen)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.TextBox_3D_lambda_x)
        Me.TabPage4.Controls.Add(Me.TextBox_Anschlußdurchmesser)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(340, 191)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Simulation Settings Spezial"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button_3D_exportFrequenzpunkte
        '
        Me.Button_3D_exportFrequenzpunkte.Location = New System.Drawing.Point(31, 118)
        Me.Button_3D_exportFrequenzpunkte.Name = "Button_3D_exportFrequenzpunkte"
        Me.Button_3D_exportFrequenzpunkte.Size = New System.Drawing.Size(237, 22)
        Me.Button_3D_exportFrequenzpunkte.TabIndex = 32
        Me.Button_3D_exportFrequenzpunkte.Text = "export Frequenzpunkte"
        Me.Button_3D_exportFrequenzpunkte.UseVisualStyleBackColor = True
        '
        'TextBox_3D_min_Anzahl_für_Segmente_RLC
        '
        Me.TextBox_3D_min_Anzahl_für_Segmente_RLC.Location = New System.Drawing.Point(180, 38)
        Me.TextBox_3D_min_Anzahl_für_Segmente_RLC.Name = "TextBox_3D_min_Anzahl_für_Segmente_RLC"
        Me.TextBox_3D_min_Anzahl_für_Segmente_RLC.Size = New System.Drawing.Size(88, 20)
        Me.TextBox_3D_min_Anzahl_für_Segmente_RLC.TabIndex = 31
        Me.TextBox_3D_min_Anzahl_für_Segmente_RLC.Text = "10"
        '
        'TextBox_3D_min_Anzahl_für_Segmente_Quellen
        '
        Me.TextBox_3D_min_Anzahl_für_Segmente_Quellen.Location = New System.Drawing.Point(180, 84)
        Me.TextBox_3D_min_Anzahl_für_Segmente_Quellen.Name = "TextBox_3D_min_Anzahl_für_Segmente_Quellen"
        Me.TextBox_3D_min_Anzahl_für_Segmente_Quellen.Size = New System.Drawing.Size(88, 20)
        Me.TextBox_3D_min_Anzahl_für_Segmente_Quellen.TabIndex = 30
        Me.TextBox_3D_min_Anzahl_für_Segmente_Quellen.Text = "10"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(180, 62)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(131, 13)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "min. Segmente für Quellen"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(180, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(116, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "min. Segmente für RLC"
        '
        'TextBox_3D_lambda_x
        '
        Me.TextBox_3D_lambda_x.Location = New System.Drawing.Point(31, 38)
        Me.TextBox_3D_lambda_x.Name = "TextBox_3D_lambda_x"
        Me.TextBox_3D_lambda_x.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_3D_lambda_x.TabIndex = 25
        Me.TextBox_3D_lambda_x.Text = "10"
        '
        'TextBox_Anschlußdurchmesser
        '
        Me.TextBox_Anschlußdurchmesser.Location = New System.Drawing.Point(31, 84)
        Me.TextBox_Anschlußdurchmesser.Name = "TextBox_Anschlußdurchmesser"
        Me.TextBox_Anschlußdurchmesser.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_Anschlußdurchmesser.TabIndex = 27
        Me.TextBox_Anschlußdurchmesser.Text = "1e-3"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(20, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(115, 13)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "seg länge = lambda / x"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 62)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(116, 13)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "Anschluß Durchmesser"
        '
        'Panel_3D_Add_Ports
        '
        Me.Panel_3D_Add_Ports.Controls.Add(Me.Button3)
        Me.Panel_3D_Add_Ports.Location = New System.Drawing.Point(15, 50)
        Me.Panel_3D_Add_Ports.Name = "Panel_3D_Add_Ports"
        Me.Panel_3D_Add_Ports.Size = New System.Drawing.Size(153, 34)
        Me.Panel_3D_Add_Ports.TabIndex = 17
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(21, 11)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(122, 38)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "Port"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel_3D_Add_RLC
        '
        Me.Panel_3D_Add_RLC.Controls.Add(Me.PictureBox_RLC_Parallel)
        Me.Panel_3D_Add_RLC.Controls.Add(Me.PictureBox_RLC_Seriel)
        Me.Panel_3D_Add_RLC.Location = New System.Drawing.Point(15, 95)
        Me.Panel_3D_Add_RLC.Name = "Panel_3D_Add_RLC"
        Me.Panel_3D_Add_RLC.Size = New System.Drawing.Size(112, 52)
        Me.Panel_3D_Add_RLC.TabIndex = 16
        '
        'PictureBox_RLC_Parallel
        '
        Me.PictureBox_RLC_Parallel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_RLC_Parallel.Location = New System.Drawing.Point(21, 84)
        Me.PictureBox_RLC_Parallel.Name = "PictureBox_RLC_Parallel"
        Me.PictureBox_RLC_Parallel.Size = New System.Drawing.Size(100, 60)
        Me.PictureBox_RLC_Parallel.TabIndex = 12
        Me.PictureBox_RLC_Parallel.TabStop = False
        '
        'PictureBox_RLC_Seriel
        '
        Me.PictureBox_RLC_Seriel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_RLC_Seriel.Location = New System.Drawing.Point(21, 15)
        Me.PictureBox_RLC_Seriel.Name = "PictureBox_RLC_Seriel"
        Me.PictureBox_RLC_Seriel.Size = New System.Drawing.Size(100, 60)
        Me.PictureBox_RLC_Seriel.TabIndex = 11
        Me.PictureBox_RLC_Seriel.TabStop = False
        '
        'Panel_3D_Add_Quellen
        '
        Me.Panel_3D_Add_Quellen.Controls.Add(Me.Label24)
        Me.Panel_3D_Add_Quellen.Controls.Add(Me.Label20)
        Me.Panel_3D_Add_Quellen.Controls.Add(Me.Label3)
        Me.Panel_3D_Add_Quellen.Controls.Add(Me.PictureBox_add_Stromquelle_3D)
        Me.Panel_3D_Add_Quellen.Controls.Add(Me.PictureBox_add_Spannungsquelle_3D)
        Me.Panel_3D_Add_Quellen.Location = New System.Drawing.Point(180, 8)
        Me.Panel_3D_Add_Quellen.Name = "Panel_3D_Add_Quellen"
        Me.Panel_3D_Add_Quellen.Size = New System.Drawing.Size(97, 73)
        Me.Panel_3D_Add_Quellen.TabIndex = 15
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(62, 95)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 13)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "Label24"
        Me.Label24.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(156, 53)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 13)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "current source"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "voltage source"
        '
        'PictureBox_add_Stromquelle_3D
        '
        Me.PictureBox_add_Stromquelle_3D.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_add_Stromquelle_3D.Location = New System.Drawing.Point(140, 20)
        Me.PictureBox_add_Stromquelle_3D.Name = "PictureBox_add_Stromquelle_3D"
        Me.PictureBox_add_Stromquelle_3D.Size = New System.Drawing.Size(100, 30)
        Me.PictureBox_add_Stromquelle_3D.TabIndex = 11
        Me.PictureBox_add_Stromquelle_3D.TabStop = False
        '
        'PictureBox_add_Spannungsquelle_3D
        '
        Me.PictureBox_add_Spannungsquelle_3D.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_add_Spannungsquelle_3D.Location = New System.Drawing.Point(20, 20)
        Me.PictureBox_add_Spannungsquelle_3D.Name = "PictureBox_add_Spannungsquelle_3D"
        Me.PictureBox_add_Spannungsquelle_3D.Size = New System.Drawing.Size(100, 30)
        Me.PictureBox_add_Spannungsquelle_3D.TabIndex = 10
        Me.PictureBox_add_Spannungsquelle_3D.TabStop = False
        '
        'Panel_3D_Knoten_Eigenschaften
        '
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label_Array_Size_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label22)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label14)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label12)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label13)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Panel_Linien_Farbe_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.CbBox_Linien_Art_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.CbBox_Linien_Staerke_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label_Pfad_der_Linie_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label_Text_der_Linie_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label15)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label16)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label_Art_der_Linie_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label_Staerke_der_Linie_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label_Farbe_der_Linie_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label17)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label18)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Label19)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D)
        Me.Panel_3D_Knoten_Eigenschaften.Location = New System.Drawing.Point(12, 8)
        Me.Panel_3D_Knoten_Eigenschaften.Name = "Panel_3D_Knoten_Eigenschaften"
        Me.Panel_3D_Knoten_Eigenschaften.Size = New System.Drawing.Size(156, 34)
        Me.Panel_3D_Knoten_Eigenschaften.TabIndex = 14
        Me.Panel_3D_Knoten_Eigenschaften.Visible = False
        '
        'Label_Array_Size_3D
        '
        Me.Label_Array_Size_3D.AutoSize = True
        Me.Label_Array_Size_3D.Location = New System.Drawing.Point(335, 178)
        Me.Label_Array_Size_3D.Name = "Label_Array_Size_3D"
        Me.Label_Array_Size_3D.Size = New System.Drawing.Size(89, 13)
        Me.Label_Array_Size_3D.TabIndex = 20
        Me.Label_Array_Size_3D.Text = "Label_Array_Size"
        Me.Label_Array_Size_3D.Visible = False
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
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(42, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Strich Art"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(42, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Strich Stärke"
        '
        'Panel_Linien_Farbe_3D
        '
        Me.Panel_Linien_Farbe_3D.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe_3D.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe_3D.Location = New System.Drawing.Point(119, 45)
        Me.Panel_Linien_Farbe_3D.Name = "Panel_Linien_Farbe_3D"
        Me.Panel_Linien_Farbe_3D.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe_3D.TabIndex = 15
        '
        'CbBox_Linien_Art_3D
        '
        Me.CbBox_Linien_Art_3D.FormattingEnabled = True
        Me.CbBox_Linien_Art_3D.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art_3D.Location = New System.Drawing.Point(119, 97)
        Me.CbBox_Linien_Art_3D.Name = "CbBox_Linien_Art_3D"
        Me.CbBox_Linien_Art_3D.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art_3D.TabIndex = 14
        '
        'CbBox_Linien_Staerke_3D
        '
        Me.CbBox_Linien_Staerke_3D.FormattingEnabled = True
        Me.CbBox_Linien_Staerke_3D.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke_3D.Location = New System.Drawing.Point(120, 70)
        Me.CbBox_Linien_Staerke_3D.Name = "CbBox_Linien_Staerke_3D"
        Me.CbBox_Linien_Staerke_3D.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke_3D.TabIndex = 13
        '
        'Label_Pfad_der_Linie_3D
        '
        Me.Label_Pfad_der_Linie_3D.AutoSize = True
        Me.Label_Pfad_der_Linie_3D.Location = New System.Drawing.Point(337, 69)
        Me.Label_Pfad_der_Linie_3D.Name = "Label_Pfad_der_Linie_3D"
        Me.Label_Pfad_der_Linie_3D.Size = New System.Drawing.Size(29, 13)
        Me.Label_Pfad_der_Linie_3D.TabIndex = 12
        Me.Label_Pfad_der_Linie_3D.Text = "Pfad"
        Me.Label_Pfad_der_Linie_3D.Visible = False
        '
        'Label_Text_der_Linie_3D
        '
        Me.Label_Text_der_Linie_3D.AutoSize = True
        Me.Label_Text_der_Linie_3D.Location = New System.Drawing.Point(336, 40)
        Me.Label_Text_der_Linie_3D.Name = "Label_Text_der_Linie_3D"
        Me.Label_Text_der_Linie_3D.Size = New System.Drawing.Size(28, 13)
        Me.Label_Text_der_Linie_3D.TabIndex = 11
        Me.Label_Text_der_Linie_3D.Text = "Text"
        Me.Label_Text_der_Linie_3D.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(294, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Pfad : "
        Me.Label15.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(293, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 13)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Text : "
        Me.Label16.Visible = False
        '
        'Label_Art_der_Linie_3D
        '
        Me.Label_Art_der_Linie_3D.AutoSize = True
        Me.Label_Art_der_Linie_3D.Location = New System.Drawing.Point(336, 153)
        Me.Label_Art_der_Linie_3D.Name = "Label_Art_der_Linie_3D"
        Me.Label_Art_der_Linie_3D.Size = New System.Drawing.Size(20, 13)
        Me.Label_Art_der_Linie_3D.TabIndex = 8
        Me.Label_Art_der_Linie_3D.Text = "Art"
        Me.Label_Art_der_Linie_3D.Visible = False
        '
        'Label_Staerke_der_Linie_3D
        '
        Me.Label_Staerke_der_Linie_3D.AutoSize = True
        Me.Label_Staerke_der_Linie_3D.Location = New System.Drawing.Point(336, 126)
        Me.Label_Staerke_der_Linie_3D.Name = "Label_Staerke_der_Linie_3D"
        Me.Label_Staerke_der_Linie_3D.Size = New System.Drawing.Size(38, 13)
        Me.Label_Staerke_der_Linie_3D.TabIndex = 7
        Me.Label_Staerke_der_Linie_3D.Text = "Stärke"
        Me.Label_Staerke_der_Linie_3D.Visible = False
        '
        'Label_Farbe_der_Linie_3D
        '
        Me.Label_Farbe_der_Linie_3D.AutoSize = True
        Me.Label_Farbe_der_Linie_3D.Location = New System.Drawing.Point(335, 97)
        Me.Label_Farbe_der_Linie_3D.Name = "Label_Farbe_der_Linie_3D"
        Me.Label_Farbe_der_Linie_3D.Size = New System.Drawing.Size(34, 13)
        Me.Label_Farbe_der_Linie_3D.TabIndex = 6
        Me.Label_Farbe_der_Linie_3D.Text = "Farbe"
        Me.Label_Farbe_der_Linie_3D.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(293, 153)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Art : "
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(293, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Stärke : "
        Me.Label18.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(292, 97)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Farbe:"
        Me.Label19.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten_3D
        '
        Me.Lbl_Ausgewaehlter_Knoten_3D.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_3D.Location = New System.Drawing.Point(11, 10)
        Me.Lbl_Ausgewaehlter_Knoten_3D.Name = "Lbl_Ausgewaehlter_Knoten_3D"
        Me.Lbl_Ausgewaehlter_Knoten_3D.Size = New System.Drawing.Size(102, 13)
        Me.Lbl_Ausgewaehlter_Knoten_3D.TabIndex = 2
        Me.Lbl_Ausgewaehlter_Knoten_3D.Text = "Eigenschaften für :  "
        '
        'Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D
        '
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.Location = New System.Drawing.Point(183, 216)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.Name = "Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.Size = New System.Drawing.Size(191, 13)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.TabIndex = 1
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.Text = "Ausgewaehlter_Knoten_Eigenschaften"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.Visible = False
        '
        'Panel_3D_Add_Modelle
        '
        Me.Panel_3D_Add_Modelle.Controls.Add(Me.PictureBox_add_Wire)
        Me.Panel_3D_Add_Modelle.Location = New System.Drawing.Point(310, 64)
        Me.Panel_3D_Add_Modelle.Name = "Panel_3D_Add_Modelle"
        Me.Panel_3D_Add_Modelle.Size = New System.Drawing.Size(112, 42)
        Me.Panel_3D_Add_Modelle.TabIndex = 12
        '
        'PictureBox_add_Wire
        '
        Me.PictureBox_add_Wire.BackColor = System.Drawing.Color.White
        Me.PictureBox_add_Wire.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_add_Wire.Location = New System.Drawing.Point(21, 11)
        Me.PictureBox_add_Wire.Name = "PictureBox_add_Wire"
        Me.PictureBox_add_Wire.Size = New System.Drawing.Size(65, 55)
        Me.PictureBox_add_Wire.TabIndex = 1
        Me.PictureBox_add_Wire.TabStop = False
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
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer3.Size = New System.Drawing.Size(952, 638)
        Me.SplitContainer3.SplitterDistance = 522
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TabControl_3D)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(952, 522)
        Me.Panel3.TabIndex = 0
        '
        'TabControl_3D
        '
        Me.TabControl_3D.Controls.Add(Me.TabPage1)
        Me.TabControl_3D.Controls.Add(Me.TabPage2)
        Me.TabControl_3D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_3D.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_3D.Name = "TabControl_3D"
        Me.TabControl_3D.SelectedIndex = 0
        Me.TabControl_3D.Size = New System.Drawing.Size(952, 522)
        Me.TabControl_3D.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ElementHost_3D_Objekte)
        Me.TabPage1.Controls.Add(Me.Panel_3D_min_max_werte)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(944, 496)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Modell"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ElementHost_3D_Objekte
        '
        Me.ElementHost_3D_Objekte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost_3D_Objekte.Location = New System.Drawing.Point(3, 3)
        Me.ElementHost_3D_Objekte.Name = "ElementHost_3D_Objekte"
        Me.ElementHost_3D_Objekte.Size = New System.Drawing.Size(938, 490)
        Me.ElementHost_3D_Objekte.TabIndex = 2
        Me.ElementHost_3D_Objekte.Text = "ElementHost1"
        Me.ElementHost_3D_Objekte.Child = Me.UserControl11
        '
        'Panel_3D_min_max_werte
        '
        Me.Panel_3D_min_max_werte.BackColor = System.Drawing.Color.Transparent
        Me.Panel_3D_min_max_werte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_3D_min_max_werte.Controls.Add(Me.Label5)
        Me.Panel_3D_min_max_werte.Controls.Add(Me.Text_Box_3D_min_wert)
        Me.Panel_3D_min_max_werte.Controls.Add(Me.Text_Box_3D_max_wert)
        Me.Panel_3D_min_max_werte.Controls.Add(Me.Label_3D_min_wert)
        Me.Panel_3D_min_max_werte.Controls.Add(Me.Label_3D_max_wert)
        Me.Panel_3D_min_max_werte.Location = New System.Drawing.Point(6, 6)
        Me.Panel_3D_min_max_werte.Name = "Panel_3D_min_max_werte"
        Me.Panel_3D_min_max_werte.Size = New System.Drawing.Size(110, 275)
        Me.Panel_3D_min_max_werte.TabIndex = 1
        Me.Panel_3D_min_max_werte.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(58, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 20)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "[A]"
        '
        'Text_Box_3D_min_wert
        '
        Me.Text_Box_3D_min_wert.Location = New System.Drawing.Point(20, 245)
        Me.Text_Box_3D_min_wert.Name = "Text_Box_3D_min_wert"
        Me.Text_Box_3D_min_wert.Size = New System.Drawing.Size(78, 20)
        Me.Text_Box_3D_min_wert.TabIndex = 4
        Me.Text_Box_3D_min_wert.Text = "xx A"
        Me.Text_Box_3D_min_wert.Visible = False
        '
        'Text_Box_3D_max_wert
        '
        Me.Text_Box_3D_max_wert.Location = New System.Drawing.Point(20, 7)
        Me.Text_Box_3D_max_wert.Name = "Text_Box_3D_max_wert"
        Me.Text_Box_3D_max_wert.Size = New System.Drawing.Size(78, 20)
        Me.Text_Box_3D_max_wert.TabIndex = 3
        Me.Text_Box_3D_max_wert.Text = "xx A"
        Me.Text_Box_3D_max_wert.Visible = False
        '
        'Label_3D_min_wert
        '
        Me.Label_3D_min_wert.AutoSize = True
        Me.Label_3D_min_wert.Location = New System.Drawing.Point(15, 248)
        Me.Label_3D_min_wert.Name = "Label_3D_min_wert"
        Me.Label_3D_min_wert.Size = New System.Drawing.Size(49, 13)
        Me.Label_3D_min_wert.TabIndex = 2
        Me.Label_3D_min_wert.Text = "min. xx A"
        '
        'Label_3D_max_wert
        '
        Me.Label_3D_max_wert.AutoSize = True
        Me.Label_3D_max_wert.Location = New System.Drawing.Point(15, 10)
        Me.Label_3D_max_wert.Name = "Label_3D_max_wert"
        Me.Label_3D_max_wert.Size = New System.Drawing.Size(52, 13)
        Me.Label_3D_max_wert.TabIndex = 1
        Me.Label_3D_max_wert.Text = "max. xx A"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel_3D_Ergebnisse)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(944, 496)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "2D Daten"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel_3D_Ergebnisse
        '
        Me.Panel_3D_Ergebnisse.Controls.Add(Me.PictureBox_3D_Legende)
        Me.Panel_3D_Ergebnisse.Controls.Add(Me.Panel_for_PictureBoxen)
        Me.Panel_3D_Ergebnisse.Controls.Add(Me.Panel_for_Settings)
        Me.Panel_3D_Ergebnisse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_3D_Ergebnisse.Location = New System.Drawing.Point(3, 3)
        Me.Panel_3D_Ergebnisse.Name = "Panel_3D_Ergebnisse"
        Me.Panel_3D_Ergebnisse.Size = New System.Drawing.Size(938, 490)
        Me.Panel_3D_Ergebnisse.TabIndex = 4
        '
        'PictureBox_3D_Legende
        '
        Me.PictureBox_3D_Legende.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PictureBox_3D_Legende.Location = New System.Drawing.Point(606, 13)
        Me.PictureBox_3D_Legende.Name = "PictureBox_3D_Legende"
        Me.PictureBox_3D_Legende.Size = New System.Drawing.Size(163, 48)
        Me.PictureBox_3D_Legende.TabIndex = 4
        Me.PictureBox_3D_Legende.TabStop = False
        '
        'Panel_for_PictureBoxen
        '
        Me.Panel_for_PictureBoxen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_for_PictureBoxen.Controls.Add(Me.PictureBox_3D_clipboard)
        Me.Panel_for_PictureBoxen.Controls.Add(Me.PictureBox_Phase_3D)
        Me.Panel_for_PictureBoxen.Controls.Add(Me.PictureBox_Mag_3D)
        Me.Panel_for_PictureBoxen.Location = New System.Drawing.Point(15, 13)
        Me.Panel_for_PictureBoxen.Name = "Panel_for_PictureBoxen"
        Me.Panel_for_PictureBoxen.Size = New System.Drawing.Size(376, 263)
        Me.Panel_for_PictureBoxen.TabIndex = 2
        '
        'PictureBox_3D_clipboard
        '
        Me.PictureBox_3D_clipboard.BackColor = System.Drawing.Color.White
        Me.PictureBox_3D_clipboard.Location = New System.Drawing.Point(233, 29)
        Me.PictureBox_3D_clipboard.Name = "PictureBox_3D_clipboard"
        Me.PictureBox_3D_clipboard.Size = New System.Drawing.Size(112, 97)
        Me.PictureBox_3D_clipboard.TabIndex = 3
        Me.PictureBox_3D_clipboard.TabStop = False
        Me.PictureBox_3D_clipboard.Visible = False
        '
        'PictureBox_Phase_3D
        '
        Me.PictureBox_Phase_3D.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox_Phase_3D.Location = New System.Drawing.Point(38, 211)
        Me.PictureBox_Phase_3D.Name = "PictureBox_Phase_3D"
        Me.PictureBox_Phase_3D.Size = New System.Drawing.Size(125, 116)
        Me.PictureBox_Phase_3D.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_Phase_3D.TabIndex = 2
        Me.PictureBox_Phase_3D.TabStop = False
        '
        'PictureBox_Mag_3D
        '
        Me.PictureBox_Mag_3D.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_Mag_3D.Location = New System.Drawing.Point(38, 42)
        Me.PictureBox_Mag_3D.Name = "PictureBox_Mag_3D"
        Me.PictureBox_Mag_3D.Size = New System.Drawing.Size(125, 116)
        Me.PictureBox_Mag_3D.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_Mag_3D.TabIndex = 0
        Me.PictureBox_Mag_3D.TabStop = False
        '
        'Panel_for_Settings
        '
        Me.Panel_for_Settings.BackColor = System.Drawing.Color.White
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox3)
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox2)
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox1)
        Me.Panel_for_Settings.Location = New System.Drawing.Point(411, 13)
        Me.Panel_for_Settings.Name = "Panel_for_Settings"
        Me.Panel_for_Settings.Size = New System.Drawing.Size(179, 466)
        Me.Panel_for_Settings.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.RadioButton5)
        Me.GroupBox3.Controls.Add(Me.RadioButton6)
        Me.GroupBox3.Controls.Add(Me.TextBox_Phase_Max_3D)
        Me.GroupBox3.Controls.Add(Me.TextBox_Phase_Min_3D)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 261)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Phase"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "max"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "min"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton5.TabIndex = 3
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "log"
        Me.RadioButton5.UseVisualStyleBackColor = True
        Me.RadioButton5.Visible = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton6.TabIndex = 2
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "lin"
        Me.RadioButton6.UseVisualStyleBackColor = True
        Me.RadioButton6.Visible = False
        '
        'TextBox_Phase_Max_3D
        '
        Me.TextBox_Phase_Max_3D.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Phase_Max_3D.Name = "TextBox_Phase_Max_3D"
        Me.TextBox_Phase_Max_3D.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Phase_Max_3D.TabIndex = 1
        Me.TextBox_Phase_Max_3D.Text = "180"
        '
        'TextBox_Phase_Min_3D
        '
        Me.TextBox_Phase_Min_3D.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Phase_Min_3D.Name = "TextBox_Phase_Min_3D"
        Me.TextBox_Phase_Min_3D.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Phase_Min_3D.TabIndex = 0
        Me.TextBox_Phase_Min_3D.Text = "-180"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.RadioButton_X_Achse_Log)
        Me.GroupBox2.Controls.Add(Me.RadioButton_X_Achse_Lin)
        Me.GroupBox2.Controls.Add(Me.TextBox_Frequenz_Max_3D)
        Me.GroupBox2.Controls.Add(Me.TextBox_Frequenz_Min_3D)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Frequenz [MHz]"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "max"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "min"
        '
        'RadioButton_X_Achse_Log
        '
        Me.RadioButton_X_Achse_Log.AutoSize = True
        Me.RadioButton_X_Achse_Log.Checked = True
        Me.RadioButton_X_Achse_Log.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton_X_Achse_Log.Name = "RadioButton_X_Achse_Log"
        Me.RadioButton_X_Achse_Log.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_X_Achse_Log.TabIndex = 3
        Me.RadioButton_X_Achse_Log.TabStop = True
        Me.RadioButton_X_Achse_Log.Text = "log"
        Me.RadioButton_X_Achse_Log.UseVisualStyleBackColor = True
        '
        'RadioButton_X_Achse_Lin
        '
        Me.RadioButton_X_Achse_Lin.AutoSize = True
        Me.RadioButton_X_Achse_Lin.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton_X_Achse_Lin.Name = "RadioButton_X_Achse_Lin"
        Me.RadioButton_X_Achse_Lin.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton_X_Achse_Lin.TabIndex = 2
        Me.RadioButton_X_Achse_Lin.TabStop = True
        Me.RadioButton_X_Achse_Lin.Text = "lin"
        Me.RadioButton_X_Achse_Lin.UseVisualStyleBackColor = True
        '
        'TextBox_Frequenz_Max_3D
        '
        Me.TextBox_Frequenz_Max_3D.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Frequenz_Max_3D.Name = "TextBox_Frequenz_Max_3D"
        Me.TextBox_Frequenz_Max_3D.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Frequenz_Max_3D.TabIndex = 1
        Me.TextBox_Frequenz_Max_3D.Text = "1000"
        '
        'TextBox_Frequenz_Min_3D
        '
        Me.TextBox_Frequenz_Min_3D.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Frequenz_Min_3D.Name = "TextBox_Frequenz_Min_3D"
        Me.TextBox_Frequenz_Min_3D.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Frequenz_Min_3D.TabIndex = 0
        Me.TextBox_Frequenz_Min_3D.Text = "0.01"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label_Was_soll_Dargestellt_werden)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.TextBox_Mag_Max_3D)
        Me.GroupBox1.Controls.Add(Me.TextBox_Mag_Min_3D)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mag"
        '
        'Label_Was_soll_Dargestellt_werden
        '
        Me.Label_Was_soll_Dargestellt_werden.AutoSize = True
        Me.Label_Was_soll_Dargestellt_werden.Location = New System.Drawing.Point(7, 91)
        Me.Label_Was_soll_Dargestellt_werden.Name = "Label_Was_soll_Dargestellt_werden"
        Me.Label_Was_soll_Dargestellt_werden.Size = New System.Drawing.Size(45, 13)
        Me.Label_Was_soll_Dargestellt_werden.TabIndex = 5
        Me.Label_Was_soll_Dargestellt_werden.Text = "Label20"
        Me.Label_Was_soll_Dargestellt_werden.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "max"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "min"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "log"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton1.TabIndex = 2
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "lin"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextBox_Mag_Max_3D
        '
        Me.TextBox_Mag_Max_3D.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Mag_Max_3D.Name = "TextBox_Mag_Max_3D"
        Me.TextBox_Mag_Max_3D.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Mag_Max_3D.TabIndex = 1
        Me.TextBox_Mag_Max_3D.Text = "20"
        '
        'TextBox_Mag_Min_3D
        '
        Me.TextBox_Mag_Min_3D.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Mag_Min_3D.Name = "TextBox_Mag_Min_3D"
        Me.TextBox_Mag_Min_3D.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Mag_Min_3D.TabIndex = 0
        Me.TextBox_Mag_Min_3D.Text = "-20"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Simulation_Fortschritt)
        Me.Panel4.Controls.Add(Me.Protokol_3D_TextBox)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(952, 113)
        Me.Panel4.TabIndex = 0
        '
        'Simulation_Fortschritt
        '
        Me.Simulation_Fortschritt.Location = New System.Drawing.Point(99, 16)
        Me.Simulation_Fortschritt.Name = "Simulation_Fortschritt"
        Me.Simulation_Fortschritt.Size = New System.Drawing.Size(313, 52)
        Me.Simulation_Fortschritt.TabIndex = 1
        Me.Simulation_Fortschritt.Visible = False
        '
        'Protokol_3D_TextBox
        '
        Me.Protokol_3D_TextBox.Location = New System.Drawing.Point(189, 110)
        Me.Protokol_3D_TextBox.Multiline = True
        Me.Protokol_3D_TextBox.Name = "Protokol_3D_TextBox"
        Me.Protokol_3D_TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Protokol_3D_TextBox.Size = New System.Drawing.Size(297, 105)
        Me.Protokol_3D_TextBox.TabIndex = 0
        Me.Protokol_3D_TextBox.Visible = False
        '
        'Container_3D_OpenFileDialog
        '
        Me.Container_3D_OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'Container_3D_ContextMenuStrip
        '
        Me.Container_3D_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CToolStripMenuItem, Me.BToolStripMenuItem, Me.import_Model_ToolStripMenuItem, Me.export_Model_ToolStripMenuItem, Me.EToolStripMenuItem, Me.GToolStripMenuItem, Me.ToolStripSeparator1, Me.add_Test_Setup_ToolStripMenuItem, Me.ToolStripMenuItem3, Me.Add_Model_ToolStripMenuItem, Me.create_model_group_ToolStripMenuItem, Me.separate_model_group_ToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolStripMenuItem7, Me.DeletelSelectedToolStripMenuItem, Me.DeleteAllSelectedToolStripMenuItem, Me.DeleteAllUnSelectedToolStripMenuItem, Me.DeleteAllModellsToolStripMenuItem, Me.ToolStripMenuItem_delete_results, Me.ToolStripSeparator3, Me.ToolStripMenuItem10, Me.TransformModelToolStripMenuItem, Me.TransformAllSelectedToolStripMenuItem, Me.ToolStripMenuItem12, Me.ToolStripMenuItem11, Me.ToolStripSeparator4, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator9, Me.ToolStripMenuItem13, Me.EigenschaftenSelectedToolStripMenuItem})
        Me.Container_3D_ContextMenuStrip.Name = "Container_3D_ContextMenuStrip"
        Me.Container_3D_ContextMenuStrip.Size = New System.Drawing.Size(235, 606)
        '
        'CToolStripMenuItem
        '
        Me.CToolStripMenuItem.Name = "CToolStripMenuItem"
        Me.CToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.CToolStripMenuItem.Text = "0"
        '
        'BToolStripMenuItem
        '
        Me.BToolStripMenuItem.Name = "BToolStripMenuItem"
        Me.BToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.BToolStripMenuItem.Text = "1"
        '
        'import_Model_ToolStripMenuItem
        '
        Me.import_Model_ToolStripMenuItem.Name = "import_Model_ToolStripMenuItem"
        Me.import_Model_ToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.import_Model_ToolStripMenuItem.Text = "import model"
        '
        'export_Model_ToolStripMenuItem
        '
        Me.export_Model_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportModelAs3dsToolStripMenuItem, Me.ExportModelAs11ToolStripMenuItem})
        Me.export_Model_ToolStripMenuItem.Name = "export_Model_ToolStripMenuItem"
        Me.export_Model_ToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.export_Model_ToolStripMenuItem.Text = "export model as"
        '
        'ExportModelAs3dsToolStripMenuItem
        '
        Me.ExportModelAs3dsToolStripMenuItem.Name = "ExportModelAs3dsToolStripMenuItem"
        Me.ExportModelAs3dsToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ExportModelAs3dsToolStripMenuItem.Text = "export model as 3ds"
        '
        'ExportModelAs11ToolStripMenuItem
        '
        Me.ExportModelAs11ToolStripMenuItem.Name = "ExportModelAs11ToolStripMenuItem"
        Me.ExportModelAs11ToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ExportModelAs11ToolStripMenuItem.Text = "export model as 11"
        '
        'EToolStripMenuItem
        '
        Me.EToolStripMenuItem.Name = "EToolStripMenuItem"
        Me.EToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.EToolStripMenuItem.Text = "4"
        '
        'GToolStripMenuItem
        '
        Me.GToolStripMenuItem.Name = "GToolStripMenuItem"
        Me.GToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.GToolStripMenuItem.Text = "5"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(231, 6)
        '
        'add_Test_Setup_ToolStripMenuItem
        '
        Me.add_Test_Setup_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CISPR25MonopoleToolStripMenuItem, Me.EN55022ToolStripMenuItem, Me.CISPR25LogPer2001000MHzToolStripMenuItem, Me.CISPR25TriLog301000MHzToolStripMenuItem, Me.CISPR25Horn10002500MHzToolStripMenuItem, Me.EN55022301000MHzToolStripMenuItem})
        Me.add_Test_Setup_ToolStripMenuItem.Name = "add_Test_Setup_ToolStripMenuItem"
        Me.add_Test_Setup_ToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.add_Test_Setup_ToolStripMenuItem.Text = "add Test Setup"
        '
        'CISPR25MonopoleToolStripMenuItem
        '
        Me.CISPR25MonopoleToolStripMenuItem.Name = "CISPR25MonopoleToolStripMenuItem"
        Me.CISPR25MonopoleToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CISPR25MonopoleToolStripMenuItem.Text = "CISPR25 Monopole 0.1 - 30MHz"
        '
        'EN55022ToolStripMenuItem
        '
        Me.EN55022ToolStripMenuItem.Name = "EN55022ToolStripMenuItem"
        Me.EN55022ToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.EN55022ToolStripMenuItem.Text = "CISPR25 Biconal 30 - 200MHz"
        '
        'CISPR25LogPer2001000MHzToolStripMenuItem
        '
        Me.CISPR25LogPer2001000MHzToolStripMenuItem.Name = "CISPR25LogPer2001000MHzToolStripMenuItem"
        Me.CISPR25LogPer2001000MHzToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CISPR25LogPer2001000MHzToolStripMenuItem.Text = "CISPR25 LogPer 200 - 1000MHz"
        '
        'CISPR25TriLog301000MHzToolStripMenuItem
        '
        Me.CISPR25TriLog301000MHzToolStripMenuItem.Name = "CISPR25TriLog301000MHzToolStripMenuItem"
        Me.CISPR25TriLog301000MHzToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CISPR25TriLog301000MHzToolStripMenuItem.Text = "CISPR25 TriLog 30 - 1000MHz"
        '
        'CISPR25Horn10002500MHzToolStripMenuItem
        '
        Me.CISPR25Horn10002500MHzToolStripMenuItem.Name = "CISPR25Horn10002500MHzToolStripMenuItem"
        Me.CISPR25Horn10002500MHzToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CISPR25Horn10002500MHzToolStripMenuItem.Text = "CISPR25 Horn 1000 - 2500MHz"
        '
        'EN55022301000MHzToolStripMenuItem
        '
        Me.EN55022301000MHzToolStripMenuItem.Name = "EN55022301000MHzToolStripMenuItem"
        Me.EN55022301000MHzToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.EN55022301000MHzToolStripMenuItem.Text = "EN 55022 30-1000MHz"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem3.Text = "8"
        '
        'Add_Model_ToolStripMenuItem
        '
        Me.Add_Model_ToolStripMenuItem.Name = "Add_Model_ToolStripMenuItem"
        Me.Add_Model_ToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.Add_Model_ToolStripMenuItem.Text = "add model"
        '
        'create_model_group_ToolStripMenuItem
        '
        Me.create_model_group_ToolStripMenuItem.Name = "create_model_group_ToolStripMenuItem"
        Me.create_model_group_ToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.create_model_group_ToolStripMenuItem.Text = "create model group"
        '
        'separate_model_group_ToolStripMenuItem
        '
        Me.separate_model_group_ToolStripMenuItem.Name = "separate_model_group_ToolStripMenuItem"
        Me.separate_model_group_ToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.separate_model_group_ToolStripMenuItem.Text = "separate model group"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(231, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem7.Text = "13"
        '
        'DeletelSelectedToolStripMenuItem
        '
        Me.DeletelSelectedToolStripMenuItem.Name = "DeletelSelectedToolStripMenuItem"
        Me.DeletelSelectedToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DeletelSelectedToolStripMenuItem.Text = "delete model"
        '
        'DeleteAllSelectedToolStripMenuItem
        '
        Me.DeleteAllSelectedToolStripMenuItem.Name = "DeleteAllSelectedToolStripMenuItem"
        Me.DeleteAllSelectedToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DeleteAllSelectedToolStripMenuItem.Text = "delete all selected model's"
        '
        'DeleteAllUnSelectedToolStripMenuItem
        '
        Me.DeleteAllUnSelectedToolStripMenuItem.Name = "DeleteAllUnSelectedToolStripMenuItem"
        Me.DeleteAllUnSelectedToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DeleteAllUnSelectedToolStripMenuItem.Text = "delete all un- selected model's"
        '
        'DeleteAllModellsToolStripMenuItem
        '
        Me.DeleteAllModellsToolStripMenuItem.Name = "DeleteAllModellsToolStripMenuItem"
        Me.DeleteAllModellsToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DeleteAllModellsToolStripMenuItem.Text = "delete all model's"
        '
        'ToolStripMenuItem_delete_results
        '
        Me.ToolStripMenuItem_delete_results.Name = "ToolStripMenuItem_delete_results"
        Me.ToolStripMenuItem_delete_results.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem_delete_results.Text = "delete results"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(231, 6)
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem10.Text = "20"
        '
        'TransformModelToolStripMenuItem
        '
        Me.TransformModelToolStripMenuItem.Name = "TransformModelToolStripMenuItem"
        Me.TransformModelToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.TransformModelToolStripMenuItem.Text = "transform selected"
        '
        'TransformAllSelectedToolStripMenuItem
        '
        Me.TransformAllSelectedToolStripMenuItem.Name = "TransformAllSelectedToolStripMenuItem"
        Me.TransformAllSelectedToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.TransformAllSelectedToolStripMenuItem.Text = "transform all selected"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem12.Text = "transform all un- selected"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem11.Text = "24"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(231, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.CopyToolStripMenuItem.Text = "copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.PasteToolStripMenuItem.Text = "paste"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(231, 6)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EMCOSreimdatToolStripMenuItem, Me.LTSpiceExporttxtToolStripMenuItem, Me.CSTDesignStudioFromClipBoardToolStripMenuItem, Me.CSTMicroWaveStudioFromClipBoardToolStripMenuItem})
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(234, 22)
        Me.ToolStripMenuItem13.Text = "import"
        '
        'EMCOSreimdatToolStripMenuItem
        '
        Me.EMCOSreimdatToolStripMenuItem.Name = "EMCOSreimdatToolStripMenuItem"
        Me.EMCOSreimdatToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.EMCOSreimdatToolStripMenuItem.Text = "EMCoS [re,im]*.dat"
        '
        'LTSpiceExporttxtToolStripMenuItem
        '
        Me.LTSpiceExporttxtToolStripMenuItem.Name = "LTSpiceExporttxtToolStripMenuItem"
        Me.LTSpiceExporttxtToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.LTSpiceExporttxtToolStripMenuItem.Text = "LT-Spice export *.txt"
        '
        'CSTDesignStudioFromClipBoardToolStripMenuItem
        '
        Me.CSTDesignStudioFromClipBoardToolStripMenuItem.Enabled = False
        Me.CSTDesignStudioFromClipBoardToolStripMenuItem.Name = "CSTDesignStudioFromClipBoardToolStripMenuItem"
        Me.CSTDesignStudioFromClipBoardToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.CSTDesignStudioFromClipBoardToolStripMenuItem.Text = "CST DesignStudio from ClipBoard"
        '
        'CSTMicroWaveStudioFromClipBoardToolStripMenuItem
        '
        Me.CSTMicroWaveStudioFromClipBoardToolStripMenuItem.Enabled = False
        Me.CSTMicroWaveStudioFromClipBoardToolStripMenuItem.Name = "CSTMicroWaveStudioFromClipBoardToolStripMenuItem"
        Me.CSTMicroWaveStudioFromClipBoardToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.CSTMicroWaveStudioFromClipBoardToolStripMenuItem.Text = "CST MicroWaveStudio from ClipBoard"
        '
        'EigenschaftenSelectedToolStripMenuItem
        '
        Me.EigenschaftenSelectedToolStripMenuItem.Name = "EigenschaftenSelectedToolStripMenuItem"
        Me.EigenschaftenSelectedToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.EigenschaftenSelectedToolStripMenuItem.Text = "Eigenschaften"
        '
        'Container_3D_ImageList
        '
        Me.Container_3D_ImageList.ImageStream = CType(resources.GetObject("Container_3D_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Container_3D_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.Container_3D_ImageList.Images.SetKeyName(0, "wire.png")
        Me.Container_3D_ImageList.Images.SetKeyName(1, "RLC_Ser.png")
        Me.Container_3D_ImageList.Images.SetKeyName(2, "RLC_Par.png")
        Me.Container_3D_ImageList.Images.SetKeyName(3, "Spannungsquelle.png")
        Me.Container_3D_ImageList.Images.SetKeyName(4, "Stromquelle.png")
        '
        'Strom_ContextMenuStrip
        '
        Me.Strom_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem4})
        Me.Strom_ContextMenuStrip.Name = "Strom_ContextMenuStrip"
        Me.Strom_ContextMenuStrip.Size = New System.Drawing.Size(208, 48)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(207, 22)
        Me.ToolStripMenuItem1.Text = "Skalierung Manuel"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(207, 22)
        Me.ToolStripMenuItem4.Text = "Skalierung Automatiosch"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(585, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(154, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "erzeuge input file"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Container_3D_click_picture_Box_ContextMenuStrip
        '
        Me.Container_3D_click_picture_Box_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPointsToolStripMenuItem, Me.CopyToClipboardToolStripMenuItem})
        Me.Container_3D_click_picture_Box_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_3D_click_picture_Box_ContextMenuStrip.Size = New System.Drawing.Size(168, 48)
        '
        'ShowDataPointsToolStripMenuItem
        '
        Me.ShowDataPointsToolStripMenuItem.Name = "ShowDataPointsToolStripMenuItem"
        Me.ShowDataPointsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ShowDataPointsToolStripMenuItem.Text = "show data points"
        '
        'CopyToClipboardToolStripMenuItem
        '
        Me.CopyToClipboardToolStripMenuItem.Name = "CopyToClipboardToolStripMenuItem"
        Me.CopyToClipboardToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CopyToClipboardToolStripMenuItem.Text = "copy to clipboard"
        '
        'Container_3D_click_picture_Box_Legende_ContextMenuStrip
        '
        Me.Container_3D_click_picture_Box_Legende_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5})
        Me.Container_3D_click_picture_Box_Legende_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_3D_click_picture_Box_Legende_ContextMenuStrip.Size = New System.Drawing.Size(168, 26)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem5.Text = "copy to clipboard"
        '
        'Container_3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1354, 669)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Container_3D_ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Container_3D"
        Me.Text = " "
        Me.Container_3D_ToolStrip.ResumeLayout(False)
        Me.Container_3D_ToolStrip.PerformLayout()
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
        Me.Panel_3D_Add_GND.ResumeLayout(False)
        Me.Panel_3D_Start_Simu.ResumeLayout(False)
        Me.TabControl_3D_Simulation_Start.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel_3D_f_step_fine.ResumeLayout(False)
        Me.Panel_3D_f_step_fine.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel_3D_Add_Ports.ResumeLayout(False)
        Me.Panel_3D_Add_RLC.ResumeLayout(False)
        CType(Me.PictureBox_RLC_Parallel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_RLC_Seriel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_3D_Add_Quellen.ResumeLayout(False)
        Me.Panel_3D_Add_Quellen.PerformLayout()
        CType(Me.PictureBox_add_Stromquelle_3D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_add_Spannungsquelle_3D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_3D_Knoten_Eigenschaften.ResumeLayout(False)
        Me.Panel_3D_Knoten_Eigenschaften.PerformLayout()
        Me.Panel_3D_Add_Modelle.ResumeLayout(False)
        CType(Me.PictureBox_add_Wire, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControl_3D.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel_3D_min_max_werte.ResumeLayout(False)
        Me.Panel_3D_min_max_werte.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel_3D_Ergebnisse.ResumeLayout(False)
        CType(Me.PictureBox_3D_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_for_PictureBoxen.ResumeLayout(False)
        CType(Me.PictureBox_3D_clipboard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Phase_3D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Mag_3D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_for_Settings.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Container_3D_ContextMenuStrip.ResumeLayout(False)
        Me.Strom_ContextMenuStrip.ResumeLayout(False)
        Me.Container_3D_click_picture_Box_ContextMenuStrip.ResumeLayout(False)
        Me.Container_3D_click_picture_Box_Legende_ContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
