Partial Class Container_3D_Eingabefenster
    Inherits System.Windows.Forms.Form

    'ACHTUNG: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_3D_Eingabefenster))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button_Abbruch = New System.Windows.Forms.Button()
        Me.Button_ok = New System.Windows.Forms.Button()
        Me.Button_Vorschau = New System.Windows.Forms.Button()
        Me.Rechteck_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Rechteck_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Rechteck_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Rechteck_x_länge_TextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rechteck_y_länge_TextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Rechteck_z_länge_TextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rechteck_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Rechteck_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Zylinder_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Zylinder_aussen_Durchmesser_TextBox = New System.Windows.Forms.TextBox()
        Me.Zylinder_innen_Durchmesser_TextBox = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Zylinder_z_länge_TextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Zylinder_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Zylinder_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Zylinder_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Zylinder_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Zylinder_y_länge_TextBox = New System.Windows.Forms.TextBox()
        Me.Zylinder_x_länge_TextBox = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Kugel_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Kugel_radius_TextBox = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Kugel_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Kugel_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Kugel_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Kugel_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Wire_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.wire_durchmesser_TextBox = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.wire_segmente_TextBox = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.wire_z_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox_Wire_Eingabe = New System.Windows.Forms.PictureBox()
        Me.wire_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.wire_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.wire_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.wire_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.wire_y_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.wire_x_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Helix_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Helix_Segmente_TextBox = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Helix_Draht_Radius_TextBox = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Helix_radius_X_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Helix_radius_Y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Helix_radius_X_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Helix_radius_Y_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Helix_Umdrehungen_TextBox = New System.Windows.Forms.TextBox()
        Me.Helix_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Helix_Länge_TextBox = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.helix_x_rotation_TextBox = New System.Windows.Forms.TextBox()
        Me.helix_y_rotation_TextBox = New System.Windows.Forms.TextBox()
        Me.helix_z_rotation_TextBox = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.helix_x_verschieben_TextBox = New System.Windows.Forms.TextBox()
        Me.helix_y_verschieben_TextBox = New System.Windows.Forms.TextBox()
        Me.helix_z_verschieben_TextBox = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Spannung_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Spg_File_RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Spannungsquelle_3D_Datei_Pfad = New System.Windows.Forms.Label()
        Me.Spg_DateiName = New System.Windows.Forms.Label()
        Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Spg_Single_RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Spannungsquelle_Innenwiderstand_TextBox = New System.Windows.Forms.TextBox()
        Me.Spannungsquelle_Phase_TextBox = New System.Windows.Forms.TextBox()
        Me.Spannungsquelle_Amplitude_TextBox = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Spannungsquelle_z_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Spannungsquelle_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Spannungsquelle_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Spannungsquelle_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Spannungsquelle_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Spannungsquelle_y_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Spannungsquelle_x_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.OpenFileDialog_Modelle = New System.Windows.Forms.OpenFileDialog()
        Me.RLC_Ser_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.PictureBox_RLC_Ser_Eingabe = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RLC_Ser_C_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Ser_L_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Ser_R_TextBox = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.RLC_Ser_z_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Ser_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Ser_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.RLC_Ser_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Ser_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.RLC_Ser_y_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Ser_x_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.RLC_Par_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.PictureBox_RLC_Par_Eingabe = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RLC_Par_C_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Par_L_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Par_R_TextBox = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.RLC_Par_z_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Par_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Par_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.RLC_Par_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Par_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.RLC_Par_y_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.RLC_Par_x_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Container_3D_Eingabe_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Container_3D_Eingabefenster_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Objekt_TAG_zum_Löschen = New System.Windows.Forms.Label()
        Me.Strom_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.Strom_File_RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Stromquelle_3D_Datei_Pfad = New System.Windows.Forms.Label()
        Me.Strom_DateiName = New System.Windows.Forms.Label()
        Me.Stromquelle_öffne_Zeit_Datei_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Strom_Single_RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Stromquelle_Innenwiderstand_TextBox = New System.Windows.Forms.TextBox()
        Me.Stromquelle_Phase_TextBox = New System.Windows.Forms.TextBox()
        Me.Stromquelle_Amplitude_TextBox = New System.Windows.Forms.TextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Stromquelle_z_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Stromquelle_x_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Stromquelle_Name_TextBox = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Stromquelle_y_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Stromquelle_z_start_TextBox = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Stromquelle_y_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Stromquelle_x_ende_TextBox = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Rechteck_TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Zylinder_TabControl.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Kugel_TabControl.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Wire_TabControl.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.PictureBox_Wire_Eingabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Helix_TabControl.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.Spannung_TabControl.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.RLC_Ser_TabControl.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        CType(Me.PictureBox_RLC_Ser_Eingabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.RLC_Par_TabControl.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        CType(Me.PictureBox_RLC_Par_Eingabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Container_3D_Eingabefenster_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Strom_TabControl.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.Stromquelle_öffne_Zeit_Datei_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button_Abbruch)
        Me.Panel1.Controls.Add(Me.Button_ok)
        Me.Panel1.Controls.Add(Me.Button_Vorschau)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 592)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1035, 50)
        Me.Panel1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(352, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(158, 21)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button_Abbruch
        '
        Me.Button_Abbruch.Location = New System.Drawing.Point(189, 15)
        Me.Button_Abbruch.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_Abbruch.Name = "Button_Abbruch"
        Me.Button_Abbruch.Size = New System.Drawing.Size(87, 22)
        Me.Button_Abbruch.TabIndex = 2
        Me.Button_Abbruch.Text = "Abbruch"
        Me.Button_Abbruch.UseVisualStyleBackColor = True
        '
        'Button_ok
        '
        Me.Button_ok.Location = New System.Drawing.Point(98, 15)
        Me.Button_ok.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_ok.Name = "Button_ok"
        Me.Button_ok.Size = New System.Drawing.Size(87, 22)
        Me.Button_ok.TabIndex = 1
        Me.Button_ok.Text = "ok"
        Me.Button_ok.UseVisualStyleBackColor = True
        '
        'Button_Vorschau
        '
        Me.Button_Vorschau.Location = New System.Drawing.Point(9, 15)
        Me.Button_Vorschau.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_Vorschau.Name = "Button_Vorschau"
        Me.Button_Vorschau.Size = New System.Drawing.Size(87, 22)
        Me.Button_Vorschau.TabIndex = 0
        Me.Button_Vorschau.Text = "Vorschau"
        Me.Button_Vorschau.UseVisualStyleBackColor = True
        '
        'Rechteck_z_start_TextBox
        '
        Me.Rechteck_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.Rechteck_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_z_start_TextBox.Name = "Rechteck_z_start_TextBox"
        Me.Rechteck_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Rechteck_z_start_TextBox.TabIndex = 2
        Me.Rechteck_z_start_TextBox.Text = "0"
        '
        'Rechteck_y_start_TextBox
        '
        Me.Rechteck_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.Rechteck_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_y_start_TextBox.Name = "Rechteck_y_start_TextBox"
        Me.Rechteck_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Rechteck_y_start_TextBox.TabIndex = 1
        Me.Rechteck_y_start_TextBox.Text = "0"
        '
        'Rechteck_x_start_TextBox
        '
        Me.Rechteck_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.Rechteck_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_x_start_TextBox.Name = "Rechteck_x_start_TextBox"
        Me.Rechteck_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Rechteck_x_start_TextBox.TabIndex = 0
        Me.Rechteck_x_start_TextBox.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "x start"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(62, 54)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "y start"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(62, 76)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "z start"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(62, 120)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "x länge"
        '
        'Rechteck_x_länge_TextBox
        '
        Me.Rechteck_x_länge_TextBox.Location = New System.Drawing.Point(116, 118)
        Me.Rechteck_x_länge_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_x_länge_TextBox.Name = "Rechteck_x_länge_TextBox"
        Me.Rechteck_x_länge_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Rechteck_x_länge_TextBox.TabIndex = 6
        Me.Rechteck_x_länge_TextBox.Text = "10"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(62, 143)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "y länge"
        '
        'Rechteck_y_länge_TextBox
        '
        Me.Rechteck_y_länge_TextBox.Location = New System.Drawing.Point(116, 141)
        Me.Rechteck_y_länge_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_y_länge_TextBox.Name = "Rechteck_y_länge_TextBox"
        Me.Rechteck_y_länge_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Rechteck_y_länge_TextBox.TabIndex = 8
        Me.Rechteck_y_länge_TextBox.Text = "10"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(62, 166)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "z länge"
        '
        'Rechteck_z_länge_TextBox
        '
        Me.Rechteck_z_länge_TextBox.Location = New System.Drawing.Point(116, 163)
        Me.Rechteck_z_länge_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_z_länge_TextBox.Name = "Rechteck_z_länge_TextBox"
        Me.Rechteck_z_länge_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Rechteck_z_länge_TextBox.TabIndex = 10
        Me.Rechteck_z_länge_TextBox.Text = "10"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 262)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Name"
        '
        'Rechteck_Name_TextBox
        '
        Me.Rechteck_Name_TextBox.Location = New System.Drawing.Point(20, 278)
        Me.Rechteck_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_Name_TextBox.Name = "Rechteck_Name_TextBox"
        Me.Rechteck_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.Rechteck_Name_TextBox.TabIndex = 13
        Me.Rechteck_Name_TextBox.Text = "Rechteck1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(76, 348)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(101, 51)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'Rechteck_TabControl
        '
        Me.Rechteck_TabControl.Controls.Add(Me.TabPage1)
        Me.Rechteck_TabControl.Controls.Add(Me.TabPage2)
        Me.Rechteck_TabControl.Location = New System.Drawing.Point(9, 11)
        Me.Rechteck_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.Rechteck_TabControl.Name = "Rechteck_TabControl"
        Me.Rechteck_TabControl.SelectedIndex = 0
        Me.Rechteck_TabControl.Size = New System.Drawing.Size(67, 72)
        Me.Rechteck_TabControl.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Rechteck_z_länge_TextBox)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.Rechteck_x_start_TextBox)
        Me.TabPage1.Controls.Add(Me.Rechteck_Name_TextBox)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Rechteck_y_start_TextBox)
        Me.TabPage1.Controls.Add(Me.Rechteck_z_start_TextBox)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Rechteck_y_länge_TextBox)
        Me.TabPage1.Controls.Add(Me.Rechteck_x_länge_TextBox)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(59, 46)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Geometrie Daten"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 10)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Rechteck"
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(59, 46)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Transformation"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Zylinder_TabControl
        '
        Me.Zylinder_TabControl.Controls.Add(Me.TabPage3)
        Me.Zylinder_TabControl.Controls.Add(Me.TabPage4)
        Me.Zylinder_TabControl.Location = New System.Drawing.Point(13, 176)
        Me.Zylinder_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_TabControl.Name = "Zylinder_TabControl"
        Me.Zylinder_TabControl.SelectedIndex = 0
        Me.Zylinder_TabControl.Size = New System.Drawing.Size(60, 78)
        Me.Zylinder_TabControl.TabIndex = 16
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Zylinder_aussen_Durchmesser_TextBox)
        Me.TabPage3.Controls.Add(Me.Zylinder_innen_Durchmesser_TextBox)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.Label35)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Zylinder_z_länge_TextBox)
        Me.TabPage3.Controls.Add(Me.PictureBox2)
        Me.TabPage3.Controls.Add(Me.Zylinder_x_start_TextBox)
        Me.TabPage3.Controls.Add(Me.Zylinder_Name_TextBox)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.Zylinder_y_start_TextBox)
        Me.TabPage3.Controls.Add(Me.Zylinder_z_start_TextBox)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Zylinder_y_länge_TextBox)
        Me.TabPage3.Controls.Add(Me.Zylinder_x_länge_TextBox)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Size = New System.Drawing.Size(52, 52)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Geometrie Daten"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Zylinder_aussen_Durchmesser_TextBox
        '
        Me.Zylinder_aussen_Durchmesser_TextBox.Location = New System.Drawing.Point(116, 232)
        Me.Zylinder_aussen_Durchmesser_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_aussen_Durchmesser_TextBox.Name = "Zylinder_aussen_Durchmesser_TextBox"
        Me.Zylinder_aussen_Durchmesser_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_aussen_Durchmesser_TextBox.TabIndex = 19
        Me.Zylinder_aussen_Durchmesser_TextBox.Text = "2"
        '
        'Zylinder_innen_Durchmesser_TextBox
        '
        Me.Zylinder_innen_Durchmesser_TextBox.Location = New System.Drawing.Point(116, 208)
        Me.Zylinder_innen_Durchmesser_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_innen_Durchmesser_TextBox.Name = "Zylinder_innen_Durchmesser_TextBox"
        Me.Zylinder_innen_Durchmesser_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_innen_Durchmesser_TextBox.TabIndex = 18
        Me.Zylinder_innen_Durchmesser_TextBox.Text = "1"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(4, 235)
        Me.Label36.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(106, 13)
        Me.Label36.TabIndex = 17
        Me.Label36.Text = "aussen Durchmesser"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(13, 210)
        Me.Label35.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(98, 13)
        Me.Label35.TabIndex = 16
        Me.Label35.Text = "innen Durchmesser"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 10)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Zylinder"
        '
        'Zylinder_z_länge_TextBox
        '
        Me.Zylinder_z_länge_TextBox.Location = New System.Drawing.Point(116, 163)
        Me.Zylinder_z_länge_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_z_länge_TextBox.Name = "Zylinder_z_länge_TextBox"
        Me.Zylinder_z_länge_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_z_länge_TextBox.TabIndex = 10
        Me.Zylinder_z_länge_TextBox.Text = "10"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Location = New System.Drawing.Point(79, 349)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(107, 70)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'Zylinder_x_start_TextBox
        '
        Me.Zylinder_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.Zylinder_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_x_start_TextBox.Name = "Zylinder_x_start_TextBox"
        Me.Zylinder_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_x_start_TextBox.TabIndex = 0
        Me.Zylinder_x_start_TextBox.Text = "0"
        '
        'Zylinder_Name_TextBox
        '
        Me.Zylinder_Name_TextBox.Location = New System.Drawing.Point(19, 278)
        Me.Zylinder_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_Name_TextBox.Name = "Zylinder_Name_TextBox"
        Me.Zylinder_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.Zylinder_Name_TextBox.TabIndex = 13
        Me.Zylinder_Name_TextBox.Text = "Zylinder1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 262)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Name"
        '
        'Zylinder_y_start_TextBox
        '
        Me.Zylinder_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.Zylinder_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_y_start_TextBox.Name = "Zylinder_y_start_TextBox"
        Me.Zylinder_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_y_start_TextBox.TabIndex = 1
        Me.Zylinder_y_start_TextBox.Text = "0"
        '
        'Zylinder_z_start_TextBox
        '
        Me.Zylinder_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.Zylinder_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_z_start_TextBox.Name = "Zylinder_z_start_TextBox"
        Me.Zylinder_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_z_start_TextBox.TabIndex = 2
        Me.Zylinder_z_start_TextBox.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(62, 166)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "z länge"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(62, 31)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "x start"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(62, 54)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "y start"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(62, 143)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "y länge"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(62, 76)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "z start"
        '
        'Zylinder_y_länge_TextBox
        '
        Me.Zylinder_y_länge_TextBox.Location = New System.Drawing.Point(116, 141)
        Me.Zylinder_y_länge_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_y_länge_TextBox.Name = "Zylinder_y_länge_TextBox"
        Me.Zylinder_y_länge_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_y_länge_TextBox.TabIndex = 8
        Me.Zylinder_y_länge_TextBox.Text = "10"
        '
        'Zylinder_x_länge_TextBox
        '
        Me.Zylinder_x_länge_TextBox.Location = New System.Drawing.Point(116, 118)
        Me.Zylinder_x_länge_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Zylinder_x_länge_TextBox.Name = "Zylinder_x_länge_TextBox"
        Me.Zylinder_x_länge_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Zylinder_x_länge_TextBox.TabIndex = 6
        Me.Zylinder_x_länge_TextBox.Text = "10"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(62, 120)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "x länge"
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Size = New System.Drawing.Size(52, 52)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Transformation"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Kugel_TabControl
        '
        Me.Kugel_TabControl.Controls.Add(Me.TabPage5)
        Me.Kugel_TabControl.Controls.Add(Me.TabPage6)
        Me.Kugel_TabControl.Location = New System.Drawing.Point(11, 89)
        Me.Kugel_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.Kugel_TabControl.Name = "Kugel_TabControl"
        Me.Kugel_TabControl.SelectedIndex = 0
        Me.Kugel_TabControl.Size = New System.Drawing.Size(65, 75)
        Me.Kugel_TabControl.TabIndex = 17
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Kugel_radius_TextBox)
        Me.TabPage5.Controls.Add(Me.Label37)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.PictureBox3)
        Me.TabPage5.Controls.Add(Me.Kugel_x_start_TextBox)
        Me.TabPage5.Controls.Add(Me.Kugel_Name_TextBox)
        Me.TabPage5.Controls.Add(Me.Label18)
        Me.TabPage5.Controls.Add(Me.Kugel_y_start_TextBox)
        Me.TabPage5.Controls.Add(Me.Kugel_z_start_TextBox)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.Label21)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Size = New System.Drawing.Size(57, 49)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Geometrie Daten"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Kugel_radius_TextBox
        '
        Me.Kugel_radius_TextBox.Location = New System.Drawing.Point(116, 211)
        Me.Kugel_radius_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Kugel_radius_TextBox.Name = "Kugel_radius_TextBox"
        Me.Kugel_radius_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Kugel_radius_TextBox.TabIndex = 20
        Me.Kugel_radius_TextBox.Text = "0.1"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(63, 213)
        Me.Label37.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(40, 13)
        Me.Label37.TabIndex = 21
        Me.Label37.Text = "Radius"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 10)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(34, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Kugel"
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Location = New System.Drawing.Point(48, 344)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(110, 58)
        Me.PictureBox3.TabIndex = 14
        Me.PictureBox3.TabStop = False
        '
        'Kugel_x_start_TextBox
        '
        Me.Kugel_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.Kugel_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Kugel_x_start_TextBox.Name = "Kugel_x_start_TextBox"
        Me.Kugel_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Kugel_x_start_TextBox.TabIndex = 0
        Me.Kugel_x_start_TextBox.Text = "0"
        '
        'Kugel_Name_TextBox
        '
        Me.Kugel_Name_TextBox.Location = New System.Drawing.Point(19, 277)
        Me.Kugel_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Kugel_Name_TextBox.Name = "Kugel_Name_TextBox"
        Me.Kugel_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.Kugel_Name_TextBox.TabIndex = 13
        Me.Kugel_Name_TextBox.Text = "Kugel1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 261)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Name"
        '
        'Kugel_y_start_TextBox
        '
        Me.Kugel_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.Kugel_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Kugel_y_start_TextBox.Name = "Kugel_y_start_TextBox"
        Me.Kugel_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Kugel_y_start_TextBox.TabIndex = 1
        Me.Kugel_y_start_TextBox.Text = "0"
        '
        'Kugel_z_start_TextBox
        '
        Me.Kugel_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.Kugel_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Kugel_z_start_TextBox.Name = "Kugel_z_start_TextBox"
        Me.Kugel_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Kugel_z_start_TextBox.TabIndex = 2
        Me.Kugel_z_start_TextBox.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(62, 31)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "x start"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(62, 54)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "y start"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(62, 76)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(35, 13)
        Me.Label23.TabIndex = 5
        Me.Label23.Text = "z start"
        '
        'TabPage6
        '
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage6.Size = New System.Drawing.Size(57, 49)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Transformation"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Wire_TabControl
        '
        Me.Wire_TabControl.Controls.Add(Me.TabPage7)
        Me.Wire_TabControl.Controls.Add(Me.TabPage8)
        Me.Wire_TabControl.Location = New System.Drawing.Point(336, 11)
        Me.Wire_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.Wire_TabControl.Name = "Wire_TabControl"
        Me.Wire_TabControl.SelectedIndex = 0
        Me.Wire_TabControl.Size = New System.Drawing.Size(400, 530)
        Me.Wire_TabControl.TabIndex = 18
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.wire_durchmesser_TextBox)
        Me.TabPage7.Controls.Add(Me.Label34)
        Me.TabPage7.Controls.Add(Me.wire_segmente_TextBox)
        Me.TabPage7.Controls.Add(Me.Label33)
        Me.TabPage7.Controls.Add(Me.Label25)
        Me.TabPage7.Controls.Add(Me.wire_z_ende_TextBox)
        Me.TabPage7.Controls.Add(Me.PictureBox_Wire_Eingabe)
        Me.TabPage7.Controls.Add(Me.wire_x_start_TextBox)
        Me.TabPage7.Controls.Add(Me.wire_Name_TextBox)
        Me.TabPage7.Controls.Add(Me.Label26)
        Me.TabPage7.Controls.Add(Me.wire_y_start_TextBox)
        Me.TabPage7.Controls.Add(Me.wire_z_start_TextBox)
        Me.TabPage7.Controls.Add(Me.Label27)
        Me.TabPage7.Controls.Add(Me.Label28)
        Me.TabPage7.Controls.Add(Me.Label29)
        Me.TabPage7.Controls.Add(Me.Label30)
        Me.TabPage7.Controls.Add(Me.Label31)
        Me.TabPage7.Controls.Add(Me.wire_y_ende_TextBox)
        Me.TabPage7.Controls.Add(Me.wire_x_ende_TextBox)
        Me.TabPage7.Controls.Add(Me.Label32)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage7.Size = New System.Drawing.Size(392, 504)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Geometrie Daten"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'wire_durchmesser_TextBox
        '
        Me.wire_durchmesser_TextBox.Location = New System.Drawing.Point(116, 208)
        Me.wire_durchmesser_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_durchmesser_TextBox.Name = "wire_durchmesser_TextBox"
        Me.wire_durchmesser_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_durchmesser_TextBox.TabIndex = 18
        Me.wire_durchmesser_TextBox.Text = "0.01"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(33, 210)
        Me.Label34.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(69, 13)
        Me.Label34.TabIndex = 19
        Me.Label34.Text = "Durchmesser"
        '
        'wire_segmente_TextBox
        '
        Me.wire_segmente_TextBox.Location = New System.Drawing.Point(116, 233)
        Me.wire_segmente_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_segmente_TextBox.Name = "wire_segmente_TextBox"
        Me.wire_segmente_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_segmente_TextBox.TabIndex = 16
        Me.wire_segmente_TextBox.Text = "1"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(50, 235)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 13)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "segmente"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(4, 10)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 13)
        Me.Label25.TabIndex = 15
        Me.Label25.Text = "Wire"
        '
        'wire_z_ende_TextBox
        '
        Me.wire_z_ende_TextBox.Location = New System.Drawing.Point(116, 163)
        Me.wire_z_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_z_ende_TextBox.Name = "wire_z_ende_TextBox"
        Me.wire_z_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_z_ende_TextBox.TabIndex = 10
        Me.wire_z_ende_TextBox.Text = "0.05"
        '
        'PictureBox_Wire_Eingabe
        '
        Me.PictureBox_Wire_Eingabe.BackColor = System.Drawing.Color.White
        Me.PictureBox_Wire_Eingabe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_Wire_Eingabe.Image = CType(resources.GetObject("PictureBox_Wire_Eingabe.Image"), System.Drawing.Image)
        Me.PictureBox_Wire_Eingabe.Location = New System.Drawing.Point(19, 321)
        Me.PictureBox_Wire_Eingabe.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox_Wire_Eingabe.Name = "PictureBox_Wire_Eingabe"
        Me.PictureBox_Wire_Eingabe.Size = New System.Drawing.Size(245, 177)
        Me.PictureBox_Wire_Eingabe.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_Wire_Eingabe.TabIndex = 14
        Me.PictureBox_Wire_Eingabe.TabStop = False
        '
        'wire_x_start_TextBox
        '
        Me.wire_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.wire_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_x_start_TextBox.Name = "wire_x_start_TextBox"
        Me.wire_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_x_start_TextBox.TabIndex = 0
        Me.wire_x_start_TextBox.Text = "0"
        '
        'wire_Name_TextBox
        '
        Me.wire_Name_TextBox.Location = New System.Drawing.Point(19, 278)
        Me.wire_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_Name_TextBox.Name = "wire_Name_TextBox"
        Me.wire_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.wire_Name_TextBox.TabIndex = 13
        Me.wire_Name_TextBox.Text = "wire1"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(16, 262)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(35, 13)
        Me.Label26.TabIndex = 12
        Me.Label26.Text = "Name"
        '
        'wire_y_start_TextBox
        '
        Me.wire_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.wire_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_y_start_TextBox.Name = "wire_y_start_TextBox"
        Me.wire_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_y_start_TextBox.TabIndex = 1
        Me.wire_y_start_TextBox.Text = "0"
        '
        'wire_z_start_TextBox
        '
        Me.wire_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.wire_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_z_start_TextBox.Name = "wire_z_start_TextBox"
        Me.wire_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_z_start_TextBox.TabIndex = 2
        Me.wire_z_start_TextBox.Text = "0.05"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(62, 166)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 13)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "z ende"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(62, 31)
        Me.Label28.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 13)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "x start"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(62, 54)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(35, 13)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "y start"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(62, 143)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "y ende"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(62, 76)
        Me.Label31.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 13)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "z start"
        '
        'wire_y_ende_TextBox
        '
        Me.wire_y_ende_TextBox.Location = New System.Drawing.Point(116, 141)
        Me.wire_y_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_y_ende_TextBox.Name = "wire_y_ende_TextBox"
        Me.wire_y_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_y_ende_TextBox.TabIndex = 8
        Me.wire_y_ende_TextBox.Text = "0"
        '
        'wire_x_ende_TextBox
        '
        Me.wire_x_ende_TextBox.Location = New System.Drawing.Point(116, 118)
        Me.wire_x_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.wire_x_ende_TextBox.Name = "wire_x_ende_TextBox"
        Me.wire_x_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.wire_x_ende_TextBox.TabIndex = 6
        Me.wire_x_ende_TextBox.Text = "1"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(62, 120)
        Me.Label32.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(39, 13)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "x ende"
        '
        'TabPage8
        '
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage8.Size = New System.Drawing.Size(157, 79)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Transformation"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Helix_TabControl
        '
        Me.Helix_TabControl.Controls.Add(Me.TabPage9)
        Me.Helix_TabControl.Controls.Add(Me.TabPage10)
        Me.Helix_TabControl.Location = New System.Drawing.Point(17, 267)
        Me.Helix_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_TabControl.Name = "Helix_TabControl"
        Me.Helix_TabControl.SelectedIndex = 0
        Me.Helix_TabControl.Size = New System.Drawing.Size(59, 92)
        Me.Helix_TabControl.TabIndex = 19
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Helix_Segmente_TextBox)
        Me.TabPage9.Controls.Add(Me.Label44)
        Me.TabPage9.Controls.Add(Me.Helix_Draht_Radius_TextBox)
        Me.TabPage9.Controls.Add(Me.Label40)
        Me.TabPage9.Controls.Add(Me.Helix_radius_X_ende_TextBox)
        Me.TabPage9.Controls.Add(Me.Label43)
        Me.TabPage9.Controls.Add(Me.Helix_radius_Y_start_TextBox)
        Me.TabPage9.Controls.Add(Me.Label42)
        Me.TabPage9.Controls.Add(Me.Helix_radius_X_start_TextBox)
        Me.TabPage9.Controls.Add(Me.Label41)
        Me.TabPage9.Controls.Add(Me.Helix_radius_Y_ende_TextBox)
        Me.TabPage9.Controls.Add(Me.Label19)
        Me.TabPage9.Controls.Add(Me.Label22)
        Me.TabPage9.Controls.Add(Me.PictureBox5)
        Me.TabPage9.Controls.Add(Me.Helix_Umdrehungen_TextBox)
        Me.TabPage9.Controls.Add(Me.Helix_Name_TextBox)
        Me.TabPage9.Controls.Add(Me.Label24)
        Me.TabPage9.Controls.Add(Me.Helix_Länge_TextBox)
        Me.TabPage9.Controls.Add(Me.Label38)
        Me.TabPage9.Controls.Add(Me.Label39)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage9.Size = New System.Drawing.Size(51, 66)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Geometrie Daten"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Helix_Segmente_TextBox
        '
        Me.Helix_Segmente_TextBox.Location = New System.Drawing.Point(116, 76)
        Me.Helix_Segmente_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_Segmente_TextBox.Name = "Helix_Segmente_TextBox"
        Me.Helix_Segmente_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_Segmente_TextBox.TabIndex = 30
        Me.Helix_Segmente_TextBox.Text = "100"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(50, 78)
        Me.Label44.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 13)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "segmente"
        '
        'Helix_Draht_Radius_TextBox
        '
        Me.Helix_Draht_Radius_TextBox.Location = New System.Drawing.Point(116, 122)
        Me.Helix_Draht_Radius_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_Draht_Radius_TextBox.Name = "Helix_Draht_Radius_TextBox"
        Me.Helix_Draht_Radius_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_Draht_Radius_TextBox.TabIndex = 28
        Me.Helix_Draht_Radius_TextBox.Text = "0.1"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(29, 124)
        Me.Label40.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(69, 13)
        Me.Label40.TabIndex = 29
        Me.Label40.Text = "Draht Radius"
        '
        'Helix_radius_X_ende_TextBox
        '
        Me.Helix_radius_X_ende_TextBox.Location = New System.Drawing.Point(116, 189)
        Me.Helix_radius_X_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_radius_X_ende_TextBox.Name = "Helix_radius_X_ende_TextBox"
        Me.Helix_radius_X_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_radius_X_ende_TextBox.TabIndex = 26
        Me.Helix_radius_X_ende_TextBox.Text = "1"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(23, 192)
        Me.Label43.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(75, 13)
        Me.Label43.TabIndex = 27
        Me.Label43.Text = "Radius x ende"
        '
        'Helix_radius_Y_start_TextBox
        '
        Me.Helix_radius_Y_start_TextBox.Location = New System.Drawing.Point(116, 167)
        Me.Helix_radius_Y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_radius_Y_start_TextBox.Name = "Helix_radius_Y_start_TextBox"
        Me.Helix_radius_Y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_radius_Y_start_TextBox.TabIndex = 24
        Me.Helix_radius_Y_start_TextBox.Text = "1"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(26, 169)
        Me.Label42.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(71, 13)
        Me.Label42.TabIndex = 25
        Me.Label42.Text = "Radius y start"
        '
        'Helix_radius_X_start_TextBox
        '
        Me.Helix_radius_X_start_TextBox.Location = New System.Drawing.Point(116, 143)
        Me.Helix_radius_X_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_radius_X_start_TextBox.Name = "Helix_radius_X_start_TextBox"
        Me.Helix_radius_X_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_radius_X_start_TextBox.TabIndex = 22
        Me.Helix_radius_X_start_TextBox.Text = "1"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(27, 145)
        Me.Label41.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(71, 13)
        Me.Label41.TabIndex = 23
        Me.Label41.Text = "Radius x start"
        '
        'Helix_radius_Y_ende_TextBox
        '
        Me.Helix_radius_Y_ende_TextBox.Location = New System.Drawing.Point(116, 211)
        Me.Helix_radius_Y_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_radius_Y_ende_TextBox.Name = "Helix_radius_Y_ende_TextBox"
        Me.Helix_radius_Y_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_radius_Y_ende_TextBox.TabIndex = 20
        Me.Helix_radius_Y_ende_TextBox.Text = "1"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(23, 214)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 13)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Radius y ende"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 10)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(30, 13)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "Helix"
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Location = New System.Drawing.Point(48, 344)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(110, 58)
        Me.PictureBox5.TabIndex = 14
        Me.PictureBox5.TabStop = False
        '
        'Helix_Umdrehungen_TextBox
        '
        Me.Helix_Umdrehungen_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.Helix_Umdrehungen_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_Umdrehungen_TextBox.Name = "Helix_Umdrehungen_TextBox"
        Me.Helix_Umdrehungen_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_Umdrehungen_TextBox.TabIndex = 0
        Me.Helix_Umdrehungen_TextBox.Text = "5"
        '
        'Helix_Name_TextBox
        '
        Me.Helix_Name_TextBox.Location = New System.Drawing.Point(19, 277)
        Me.Helix_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_Name_TextBox.Name = "Helix_Name_TextBox"
        Me.Helix_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.Helix_Name_TextBox.TabIndex = 13
        Me.Helix_Name_TextBox.Text = "Helix1"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(16, 261)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 12
        Me.Label24.Text = "Name"
        '
        'Helix_Länge_TextBox
        '
        Me.Helix_Länge_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.Helix_Länge_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Helix_Länge_TextBox.Name = "Helix_Länge_TextBox"
        Me.Helix_Länge_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Helix_Länge_TextBox.TabIndex = 1
        Me.Helix_Länge_TextBox.Text = "5"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(23, 30)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(74, 13)
        Me.Label38.TabIndex = 3
        Me.Label38.Text = "Umdrehungen"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(61, 54)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(37, 13)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "Länge"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.helix_x_rotation_TextBox)
        Me.TabPage10.Controls.Add(Me.helix_y_rotation_TextBox)
        Me.TabPage10.Controls.Add(Me.helix_z_rotation_TextBox)
        Me.TabPage10.Controls.Add(Me.Label48)
        Me.TabPage10.Controls.Add(Me.Label49)
        Me.TabPage10.Controls.Add(Me.Label50)
        Me.TabPage10.Controls.Add(Me.helix_x_verschieben_TextBox)
        Me.TabPage10.Controls.Add(Me.helix_y_verschieben_TextBox)
        Me.TabPage10.Controls.Add(Me.helix_z_verschieben_TextBox)
        Me.TabPage10.Controls.Add(Me.Label45)
        Me.TabPage10.Controls.Add(Me.Label46)
        Me.TabPage10.Controls.Add(Me.Label47)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage10.Size = New System.Drawing.Size(51, 66)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Transformation"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'helix_x_rotation_TextBox
        '
        Me.helix_x_rotation_TextBox.Location = New System.Drawing.Point(112, 132)
        Me.helix_x_rotation_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.helix_x_rotation_TextBox.Name = "helix_x_rotation_TextBox"
        Me.helix_x_rotation_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.helix_x_rotation_TextBox.TabIndex = 12
        Me.helix_x_rotation_TextBox.Text = "0"
        '
        'helix_y_rotation_TextBox
        '
        Me.helix_y_rotation_TextBox.Location = New System.Drawing.Point(112, 155)
        Me.helix_y_rotation_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.helix_y_rotation_TextBox.Name = "helix_y_rotation_TextBox"
        Me.helix_y_rotation_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.helix_y_rotation_TextBox.TabIndex = 13
        Me.helix_y_rotation_TextBox.Text = "0"
        '
        'helix_z_rotation_TextBox
        '
        Me.helix_z_rotation_TextBox.Location = New System.Drawing.Point(112, 178)
        Me.helix_z_rotation_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.helix_z_rotation_TextBox.Name = "helix_z_rotation_TextBox"
        Me.helix_z_rotation_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.helix_z_rotation_TextBox.TabIndex = 14
        Me.helix_z_rotation_TextBox.Text = "0"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(44, 134)
        Me.Label48.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(50, 13)
        Me.Label48.TabIndex = 15
        Me.Label48.Text = "x rotation"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(44, 158)
        Me.Label49.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(50, 13)
        Me.Label49.TabIndex = 16
        Me.Label49.Text = "y rotation"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(44, 180)
        Me.Label50.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(50, 13)
        Me.Label50.TabIndex = 17
        Me.Label50.Text = "z rotation"
        '
        'helix_x_verschieben_TextBox
        '
        Me.helix_x_verschieben_TextBox.Location = New System.Drawing.Point(112, 54)
        Me.helix_x_verschieben_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.helix_x_verschieben_TextBox.Name = "helix_x_verschieben_TextBox"
        Me.helix_x_verschieben_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.helix_x_verschieben_TextBox.TabIndex = 6
        Me.helix_x_verschieben_TextBox.Text = "0"
        '
        'helix_y_verschieben_TextBox
        '
        Me.helix_y_verschieben_TextBox.Location = New System.Drawing.Point(112, 77)
        Me.helix_y_verschieben_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.helix_y_verschieben_TextBox.Name = "helix_y_verschieben_TextBox"
        Me.helix_y_verschieben_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.helix_y_verschieben_TextBox.TabIndex = 7
        Me.helix_y_verschieben_TextBox.Text = "0"
        '
        'helix_z_verschieben_TextBox
        '
        Me.helix_z_verschieben_TextBox.Location = New System.Drawing.Point(112, 100)
        Me.helix_z_verschieben_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.helix_z_verschieben_TextBox.Name = "helix_z_verschieben_TextBox"
        Me.helix_z_verschieben_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.helix_z_verschieben_TextBox.TabIndex = 8
        Me.helix_z_verschieben_TextBox.Text = "0"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(58, 57)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(35, 13)
        Me.Label45.TabIndex = 9
        Me.Label45.Text = "x start"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(58, 80)
        Me.Label46.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(35, 13)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "y start"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(58, 102)
        Me.Label47.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(35, 13)
        Me.Label47.TabIndex = 11
        Me.Label47.Text = "z start"
        '
        'Spannung_TabControl
        '
        Me.Spannung_TabControl.Controls.Add(Me.TabPage11)
        Me.Spannung_TabControl.Location = New System.Drawing.Point(98, 11)
        Me.Spannung_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannung_TabControl.Name = "Spannung_TabControl"
        Me.Spannung_TabControl.SelectedIndex = 0
        Me.Spannung_TabControl.Size = New System.Drawing.Size(178, 43)
        Me.Spannung_TabControl.TabIndex = 20
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Spg_File_RadioButton)
        Me.TabPage11.Controls.Add(Me.GroupBox2)
        Me.TabPage11.Controls.Add(Me.Spg_Single_RadioButton)
        Me.TabPage11.Controls.Add(Me.GroupBox1)
        Me.TabPage11.Controls.Add(Me.Label53)
        Me.TabPage11.Controls.Add(Me.Spannungsquelle_z_ende_TextBox)
        Me.TabPage11.Controls.Add(Me.Spannungsquelle_x_start_TextBox)
        Me.TabPage11.Controls.Add(Me.Spannungsquelle_Name_TextBox)
        Me.TabPage11.Controls.Add(Me.Label54)
        Me.TabPage11.Controls.Add(Me.Spannungsquelle_y_start_TextBox)
        Me.TabPage11.Controls.Add(Me.Spannungsquelle_z_start_TextBox)
        Me.TabPage11.Controls.Add(Me.Label55)
        Me.TabPage11.Controls.Add(Me.Label56)
        Me.TabPage11.Controls.Add(Me.Label57)
        Me.TabPage11.Controls.Add(Me.Label58)
        Me.TabPage11.Controls.Add(Me.Label59)
        Me.TabPage11.Controls.Add(Me.Spannungsquelle_y_ende_TextBox)
        Me.TabPage11.Controls.Add(Me.Spannungsquelle_x_ende_TextBox)
        Me.TabPage11.Controls.Add(Me.Label60)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage11.Size = New System.Drawing.Size(170, 17)
        Me.TabPage11.TabIndex = 0
        Me.TabPage11.Text = "Geometrie Daten / Elektrische  Daten"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Spg_File_RadioButton
        '
        Me.Spg_File_RadioButton.AutoSize = True
        Me.Spg_File_RadioButton.Location = New System.Drawing.Point(38, 334)
        Me.Spg_File_RadioButton.Name = "Spg_File_RadioButton"
        Me.Spg_File_RadioButton.Size = New System.Drawing.Size(153, 17)
        Me.Spg_File_RadioButton.TabIndex = 22
        Me.Spg_File_RadioButton.Text = "Spannungquelle Daten File"
        Me.Spg_File_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Spannungsquelle_3D_Datei_Pfad)
        Me.GroupBox2.Controls.Add(Me.Spg_DateiName)
        Me.GroupBox2.Controls.Add(Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 336)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(245, 61)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " "
        '
        'Spannungsquelle_3D_Datei_Pfad
        '
        Me.Spannungsquelle_3D_Datei_Pfad.AutoSize = True
        Me.Spannungsquelle_3D_Datei_Pfad.Location = New System.Drawing.Point(67, 50)
        Me.Spannungsquelle_3D_Datei_Pfad.Name = "Spannungsquelle_3D_Datei_Pfad"
        Me.Spannungsquelle_3D_Datei_Pfad.Size = New System.Drawing.Size(54, 13)
        Me.Spannungsquelle_3D_Datei_Pfad.TabIndex = 2
        Me.Spannungsquelle_3D_Datei_Pfad.Text = "DateiPfad"
        Me.Spannungsquelle_3D_Datei_Pfad.Visible = False
        '
        'Spg_DateiName
        '
        Me.Spg_DateiName.AutoSize = True
        Me.Spg_DateiName.Location = New System.Drawing.Point(67, 30)
        Me.Spg_DateiName.Name = "Spg_DateiName"
        Me.Spg_DateiName.Size = New System.Drawing.Size(40, 13)
        Me.Spg_DateiName.TabIndex = 1
        Me.Spg_DateiName.Text = "-----------"
        '
        'Spannungsquelle_öffne_Zeit_Datei_PictureBox
        '
        Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox.Location = New System.Drawing.Point(16, 24)
        Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox.Name = "Spannungsquelle_öffne_Zeit_Datei_PictureBox"
        Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox.Size = New System.Drawing.Size(24, 24)
        Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox.TabIndex = 0
        Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox.TabStop = False
        '
        'Spg_Single_RadioButton
        '
        Me.Spg_Single_RadioButton.AutoSize = True
        Me.Spg_Single_RadioButton.Checked = True
        Me.Spg_Single_RadioButton.Location = New System.Drawing.Point(38, 237)
        Me.Spg_Single_RadioButton.Name = "Spg_Single_RadioButton"
        Me.Spg_Single_RadioButton.Size = New System.Drawing.Size(102, 17)
        Me.Spg_Single_RadioButton.TabIndex = 20
        Me.Spg_Single_RadioButton.TabStop = True
        Me.Spg_Single_RadioButton.Text = "Spannungquelle"
        Me.Spg_Single_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Spannungsquelle_Innenwiderstand_TextBox)
        Me.GroupBox1.Controls.Add(Me.Spannungsquelle_Phase_TextBox)
        Me.GroupBox1.Controls.Add(Me.Spannungsquelle_Amplitude_TextBox)
        Me.GroupBox1.Controls.Add(Me.Label61)
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 237)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(245, 93)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " "
        '
        'Spannungsquelle_Innenwiderstand_TextBox
        '
        Me.Spannungsquelle_Innenwiderstand_TextBox.Location = New System.Drawing.Point(146, 66)
        Me.Spannungsquelle_Innenwiderstand_TextBox.Name = "Spannungsquelle_Innenwiderstand_TextBox"
        Me.Spannungsquelle_Innenwiderstand_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.Spannungsquelle_Innenwiderstand_TextBox.TabIndex = 21
        Me.Spannungsquelle_Innenwiderstand_TextBox.Text = "1m"
        '
        'Spannungsquelle_Phase_TextBox
        '
        Me.Spannungsquelle_Phase_TextBox.Location = New System.Drawing.Point(146, 42)
        Me.Spannungsquelle_Phase_TextBox.Name = "Spannungsquelle_Phase_TextBox"
        Me.Spannungsquelle_Phase_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.Spannungsquelle_Phase_TextBox.TabIndex = 20
        Me.Spannungsquelle_Phase_TextBox.Text = "0"
        '
        'Spannungsquelle_Amplitude_TextBox
        '
        Me.Spannungsquelle_Amplitude_TextBox.Location = New System.Drawing.Point(146, 19)
        Me.Spannungsquelle_Amplitude_TextBox.Name = "Spannungsquelle_Amplitude_TextBox"
        Me.Spannungsquelle_Amplitude_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.Spannungsquelle_Amplitude_TextBox.TabIndex = 19
        Me.Spannungsquelle_Amplitude_TextBox.Text = "1"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(16, 71)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(114, 13)
        Me.Label61.TabIndex = 18
        Me.Label61.Text = "Innenwiderstand [ohm]"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(61, 45)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(69, 13)
        Me.Label52.TabIndex = 17
        Me.Label52.Text = "Phase [Grad]"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(61, 21)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(69, 13)
        Me.Label51.TabIndex = 16
        Me.Label51.Text = "Amplitude [V]"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(4, 10)
        Me.Label53.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(89, 13)
        Me.Label53.TabIndex = 15
        Me.Label53.Text = "Spannungsquelle"
        '
        'Spannungsquelle_z_ende_TextBox
        '
        Me.Spannungsquelle_z_ende_TextBox.Location = New System.Drawing.Point(116, 163)
        Me.Spannungsquelle_z_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannungsquelle_z_ende_TextBox.Name = "Spannungsquelle_z_ende_TextBox"
        Me.Spannungsquelle_z_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Spannungsquelle_z_ende_TextBox.TabIndex = 10
        Me.Spannungsquelle_z_ende_TextBox.Text = "0.05"
        '
        'Spannungsquelle_x_start_TextBox
        '
        Me.Spannungsquelle_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.Spannungsquelle_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannungsquelle_x_start_TextBox.Name = "Spannungsquelle_x_start_TextBox"
        Me.Spannungsquelle_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Spannungsquelle_x_start_TextBox.TabIndex = 0
        Me.Spannungsquelle_x_start_TextBox.Text = "0"
        '
        'Spannungsquelle_Name_TextBox
        '
        Me.Spannungsquelle_Name_TextBox.Location = New System.Drawing.Point(19, 212)
        Me.Spannungsquelle_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannungsquelle_Name_TextBox.Name = "Spannungsquelle_Name_TextBox"
        Me.Spannungsquelle_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.Spannungsquelle_Name_TextBox.TabIndex = 13
        Me.Spannungsquelle_Name_TextBox.Text = "U quelle 1"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(16, 196)
        Me.Label54.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(35, 13)
        Me.Label54.TabIndex = 12
        Me.Label54.Text = "Name"
        '
        'Spannungsquelle_y_start_TextBox
        '
        Me.Spannungsquelle_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.Spannungsquelle_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannungsquelle_y_start_TextBox.Name = "Spannungsquelle_y_start_TextBox"
        Me.Spannungsquelle_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Spannungsquelle_y_start_TextBox.TabIndex = 1
        Me.Spannungsquelle_y_start_TextBox.Text = "0"
        '
        'Spannungsquelle_z_start_TextBox
        '
        Me.Spannungsquelle_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.Spannungsquelle_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannungsquelle_z_start_TextBox.Name = "Spannungsquelle_z_start_TextBox"
        Me.Spannungsquelle_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Spannungsquelle_z_start_TextBox.TabIndex = 2
        Me.Spannungsquelle_z_start_TextBox.Text = "0.05"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(62, 166)
        Me.Label55.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(39, 13)
        Me.Label55.TabIndex = 11
        Me.Label55.Text = "z ende"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(62, 31)
        Me.Label56.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(35, 13)
        Me.Label56.TabIndex = 3
        Me.Label56.Text = "x start"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(62, 54)
        Me.Label57.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(35, 13)
        Me.Label57.TabIndex = 4
        Me.Label57.Text = "y start"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(62, 143)
        Me.Label58.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(39, 13)
        Me.Label58.TabIndex = 9
        Me.Label58.Text = "y ende"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(62, 76)
        Me.Label59.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(35, 13)
        Me.Label59.TabIndex = 5
        Me.Label59.Text = "z start"
        '
        'Spannungsquelle_y_ende_TextBox
        '
        Me.Spannungsquelle_y_ende_TextBox.Location = New System.Drawing.Point(116, 141)
        Me.Spannungsquelle_y_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannungsquelle_y_ende_TextBox.Name = "Spannungsquelle_y_ende_TextBox"
        Me.Spannungsquelle_y_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Spannungsquelle_y_ende_TextBox.TabIndex = 8
        Me.Spannungsquelle_y_ende_TextBox.Text = "0.1"
        '
        'Spannungsquelle_x_ende_TextBox
        '
        Me.Spannungsquelle_x_ende_TextBox.Location = New System.Drawing.Point(116, 118)
        Me.Spannungsquelle_x_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Spannungsquelle_x_ende_TextBox.Name = "Spannungsquelle_x_ende_TextBox"
        Me.Spannungsquelle_x_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Spannungsquelle_x_ende_TextBox.TabIndex = 6
        Me.Spannungsquelle_x_ende_TextBox.Text = "0"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(62, 120)
        Me.Label60.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(39, 13)
        Me.Label60.TabIndex = 7
        Me.Label60.Text = "x ende"
        '
        'OpenFileDialog_Modelle
        '
        '
        'RLC_Ser_TabControl
        '
        Me.RLC_Ser_TabControl.Controls.Add(Me.TabPage13)
        Me.RLC_Ser_TabControl.Location = New System.Drawing.Point(854, 9)
        Me.RLC_Ser_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_TabControl.Name = "RLC_Ser_TabControl"
        Me.RLC_Ser_TabControl.SelectedIndex = 0
        Me.RLC_Ser_TabControl.Size = New System.Drawing.Size(170, 84)
        Me.RLC_Ser_TabControl.TabIndex = 21
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.PictureBox_RLC_Ser_Eingabe)
        Me.TabPage13.Controls.Add(Me.GroupBox4)
        Me.TabPage13.Controls.Add(Me.Label67)
        Me.TabPage13.Controls.Add(Me.RLC_Ser_z_ende_TextBox)
        Me.TabPage13.Controls.Add(Me.RLC_Ser_x_start_TextBox)
        Me.TabPage13.Controls.Add(Me.RLC_Ser_Name_TextBox)
        Me.TabPage13.Controls.Add(Me.Label68)
        Me.TabPage13.Controls.Add(Me.RLC_Ser_y_start_TextBox)
        Me.TabPage13.Controls.Add(Me.RLC_Ser_z_start_TextBox)
        Me.TabPage13.Controls.Add(Me.Label69)
        Me.TabPage13.Controls.Add(Me.Label70)
        Me.TabPage13.Controls.Add(Me.Label71)
        Me.TabPage13.Controls.Add(Me.Label72)
        Me.TabPage13.Controls.Add(Me.Label73)
        Me.TabPage13.Controls.Add(Me.RLC_Ser_y_ende_TextBox)
        Me.TabPage13.Controls.Add(Me.RLC_Ser_x_ende_TextBox)
        Me.TabPage13.Controls.Add(Me.Label74)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage13.Size = New System.Drawing.Size(162, 58)
        Me.TabPage13.TabIndex = 0
        Me.TabPage13.Text = "Geometrie Daten / Elektrische Daten"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'PictureBox_RLC_Ser_Eingabe
        '
        Me.PictureBox_RLC_Ser_Eingabe.BackColor = System.Drawing.Color.White
        Me.PictureBox_RLC_Ser_Eingabe.Location = New System.Drawing.Point(70, 400)
        Me.PictureBox_RLC_Ser_Eingabe.Name = "PictureBox_RLC_Ser_Eingabe"
        Me.PictureBox_RLC_Ser_Eingabe.Size = New System.Drawing.Size(150, 100)
        Me.PictureBox_RLC_Ser_Eingabe.TabIndex = 20
        Me.PictureBox_RLC_Ser_Eingabe.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RLC_Ser_C_TextBox)
        Me.GroupBox4.Controls.Add(Me.RLC_Ser_L_TextBox)
        Me.GroupBox4.Controls.Add(Me.RLC_Ser_R_TextBox)
        Me.GroupBox4.Controls.Add(Me.Label64)
        Me.GroupBox4.Controls.Add(Me.Label65)
        Me.GroupBox4.Controls.Add(Me.Label66)
        Me.GroupBox4.Location = New System.Drawing.Point(19, 237)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(245, 93)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " "
        '
        'RLC_Ser_C_TextBox
        '
        Me.RLC_Ser_C_TextBox.Location = New System.Drawing.Point(146, 66)
        Me.RLC_Ser_C_TextBox.Name = "RLC_Ser_C_TextBox"
        Me.RLC_Ser_C_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.RLC_Ser_C_TextBox.TabIndex = 21
        Me.RLC_Ser_C_TextBox.Text = "0"
        '
        'RLC_Ser_L_TextBox
        '
        Me.RLC_Ser_L_TextBox.Location = New System.Drawing.Point(146, 42)
        Me.RLC_Ser_L_TextBox.Name = "RLC_Ser_L_TextBox"
        Me.RLC_Ser_L_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.RLC_Ser_L_TextBox.TabIndex = 20
        Me.RLC_Ser_L_TextBox.Text = "0"
        '
        'RLC_Ser_R_TextBox
        '
        Me.RLC_Ser_R_TextBox.Location = New System.Drawing.Point(146, 19)
        Me.RLC_Ser_R_TextBox.Name = "RLC_Ser_R_TextBox"
        Me.RLC_Ser_R_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.RLC_Ser_R_TextBox.TabIndex = 19
        Me.RLC_Ser_R_TextBox.Text = "50"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(82, 69)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(47, 13)
        Me.Label64.TabIndex = 18
        Me.Label64.Text = "C[Farad]"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(79, 45)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(50, 13)
        Me.Label65.TabIndex = 17
        Me.Label65.Text = "L [Henry]"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(85, 22)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(44, 13)
        Me.Label66.TabIndex = 16
        Me.Label66.Text = "R [ohm]"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(4, 10)
        Me.Label67.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(57, 13)
        Me.Label67.TabIndex = 15
        Me.Label67.Text = "RLC Seriel"
        '
        'RLC_Ser_z_ende_TextBox
        '
        Me.RLC_Ser_z_ende_TextBox.Location = New System.Drawing.Point(116, 163)
        Me.RLC_Ser_z_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_z_ende_TextBox.Name = "RLC_Ser_z_ende_TextBox"
        Me.RLC_Ser_z_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Ser_z_ende_TextBox.TabIndex = 10
        Me.RLC_Ser_z_ende_TextBox.Text = "0.05"
        '
        'RLC_Ser_x_start_TextBox
        '
        Me.RLC_Ser_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.RLC_Ser_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_x_start_TextBox.Name = "RLC_Ser_x_start_TextBox"
        Me.RLC_Ser_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Ser_x_start_TextBox.TabIndex = 0
        Me.RLC_Ser_x_start_TextBox.Text = "0"
        '
        'RLC_Ser_Name_TextBox
        '
        Me.RLC_Ser_Name_TextBox.Location = New System.Drawing.Point(19, 212)
        Me.RLC_Ser_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_Name_TextBox.Name = "RLC_Ser_Name_TextBox"
        Me.RLC_Ser_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.RLC_Ser_Name_TextBox.TabIndex = 13
        Me.RLC_Ser_Name_TextBox.Text = "RLC1"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(16, 196)
        Me.Label68.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(35, 13)
        Me.Label68.TabIndex = 12
        Me.Label68.Text = "Name"
        '
        'RLC_Ser_y_start_TextBox
        '
        Me.RLC_Ser_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.RLC_Ser_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_y_start_TextBox.Name = "RLC_Ser_y_start_TextBox"
        Me.RLC_Ser_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Ser_y_start_TextBox.TabIndex = 1
        Me.RLC_Ser_y_start_TextBox.Text = "0"
        '
        'RLC_Ser_z_start_TextBox
        '
        Me.RLC_Ser_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.RLC_Ser_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_z_start_TextBox.Name = "RLC_Ser_z_start_TextBox"
        Me.RLC_Ser_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Ser_z_start_TextBox.TabIndex = 2
        Me.RLC_Ser_z_start_TextBox.Text = "0.05"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(62, 166)
        Me.Label69.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(39, 13)
        Me.Label69.TabIndex = 11
        Me.Label69.Text = "z ende"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(62, 31)
        Me.Label70.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(35, 13)
        Me.Label70.TabIndex = 3
        Me.Label70.Text = "x start"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(62, 54)
        Me.Label71.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(35, 13)
        Me.Label71.TabIndex = 4
        Me.Label71.Text = "y start"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(62, 143)
        Me.Label72.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(39, 13)
        Me.Label72.TabIndex = 9
        Me.Label72.Text = "y ende"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(62, 76)
        Me.Label73.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(35, 13)
        Me.Label73.TabIndex = 5
        Me.Label73.Text = "z start"
        '
        'RLC_Ser_y_ende_TextBox
        '
        Me.RLC_Ser_y_ende_TextBox.Location = New System.Drawing.Point(116, 141)
        Me.RLC_Ser_y_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_y_ende_TextBox.Name = "RLC_Ser_y_ende_TextBox"
        Me.RLC_Ser_y_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Ser_y_ende_TextBox.TabIndex = 8
        Me.RLC_Ser_y_ende_TextBox.Text = "0.1"
        '
        'RLC_Ser_x_ende_TextBox
        '
        Me.RLC_Ser_x_ende_TextBox.Location = New System.Drawing.Point(116, 118)
        Me.RLC_Ser_x_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Ser_x_ende_TextBox.Name = "RLC_Ser_x_ende_TextBox"
        Me.RLC_Ser_x_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Ser_x_ende_TextBox.TabIndex = 6
        Me.RLC_Ser_x_ende_TextBox.Text = "0"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(62, 120)
        Me.Label74.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(39, 13)
        Me.Label74.TabIndex = 7
        Me.Label74.Text = "x ende"
        '
        'RLC_Par_TabControl
        '
        Me.RLC_Par_TabControl.Controls.Add(Me.TabPage12)
        Me.RLC_Par_TabControl.Location = New System.Drawing.Point(830, 105)
        Me.RLC_Par_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_TabControl.Name = "RLC_Par_TabControl"
        Me.RLC_Par_TabControl.SelectedIndex = 0
        Me.RLC_Par_TabControl.Size = New System.Drawing.Size(194, 182)
        Me.RLC_Par_TabControl.TabIndex = 22
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.PictureBox_RLC_Par_Eingabe)
        Me.TabPage12.Controls.Add(Me.GroupBox3)
        Me.TabPage12.Controls.Add(Me.Label76)
        Me.TabPage12.Controls.Add(Me.RLC_Par_z_ende_TextBox)
        Me.TabPage12.Controls.Add(Me.RLC_Par_x_start_TextBox)
        Me.TabPage12.Controls.Add(Me.RLC_Par_Name_TextBox)
        Me.TabPage12.Controls.Add(Me.Label77)
        Me.TabPage12.Controls.Add(Me.RLC_Par_y_start_TextBox)
        Me.TabPage12.Controls.Add(Me.RLC_Par_z_start_TextBox)
        Me.TabPage12.Controls.Add(Me.Label78)
        Me.TabPage12.Controls.Add(Me.Label79)
        Me.TabPage12.Controls.Add(Me.Label80)
        Me.TabPage12.Controls.Add(Me.Label81)
        Me.TabPage12.Controls.Add(Me.Label82)
        Me.TabPage12.Controls.Add(Me.RLC_Par_y_ende_TextBox)
        Me.TabPage12.Controls.Add(Me.RLC_Par_x_ende_TextBox)
        Me.TabPage12.Controls.Add(Me.Label83)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage12.Size = New System.Drawing.Size(186, 156)
        Me.TabPage12.TabIndex = 0
        Me.TabPage12.Text = "Geometrie Daten / Elektrische Daten"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'PictureBox_RLC_Par_Eingabe
        '
        Me.PictureBox_RLC_Par_Eingabe.BackColor = System.Drawing.Color.White
        Me.PictureBox_RLC_Par_Eingabe.Location = New System.Drawing.Point(70, 400)
        Me.PictureBox_RLC_Par_Eingabe.Name = "PictureBox_RLC_Par_Eingabe"
        Me.PictureBox_RLC_Par_Eingabe.Size = New System.Drawing.Size(150, 100)
        Me.PictureBox_RLC_Par_Eingabe.TabIndex = 21
        Me.PictureBox_RLC_Par_Eingabe.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RLC_Par_C_TextBox)
        Me.GroupBox3.Controls.Add(Me.RLC_Par_L_TextBox)
        Me.GroupBox3.Controls.Add(Me.RLC_Par_R_TextBox)
        Me.GroupBox3.Controls.Add(Me.Label62)
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.GroupBox3.Controls.Add(Me.Label75)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 237)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(245, 93)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " "
        '
        'RLC_Par_C_TextBox
        '
        Me.RLC_Par_C_TextBox.Location = New System.Drawing.Point(146, 66)
        Me.RLC_Par_C_TextBox.Name = "RLC_Par_C_TextBox"
        Me.RLC_Par_C_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.RLC_Par_C_TextBox.TabIndex = 21
        Me.RLC_Par_C_TextBox.Text = "0"
        '
        'RLC_Par_L_TextBox
        '
        Me.RLC_Par_L_TextBox.Location = New System.Drawing.Point(146, 42)
        Me.RLC_Par_L_TextBox.Name = "RLC_Par_L_TextBox"
        Me.RLC_Par_L_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.RLC_Par_L_TextBox.TabIndex = 20
        Me.RLC_Par_L_TextBox.Text = "0"
        '
        'RLC_Par_R_TextBox
        '
        Me.RLC_Par_R_TextBox.Location = New System.Drawing.Point(146, 19)
        Me.RLC_Par_R_TextBox.Name = "RLC_Par_R_TextBox"
        Me.RLC_Par_R_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.RLC_Par_R_TextBox.TabIndex = 19
        Me.RLC_Par_R_TextBox.Text = "50"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(82, 69)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(47, 13)
        Me.Label62.TabIndex = 18
        Me.Label62.Text = "C[Farad]"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(79, 45)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(50, 13)
        Me.Label63.TabIndex = 17
        Me.Label63.Text = "L [Henry]"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(85, 22)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(44, 13)
        Me.Label75.TabIndex = 16
        Me.Label75.Text = "R [ohm]"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(4, 10)
        Me.Label76.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(65, 13)
        Me.Label76.TabIndex = 15
        Me.Label76.Text = "RLC Parallel"
        '
        'RLC_Par_z_ende_TextBox
        '
        Me.RLC_Par_z_ende_TextBox.Location = New System.Drawing.Point(116, 163)
        Me.RLC_Par_z_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_z_ende_TextBox.Name = "RLC_Par_z_ende_TextBox"
        Me.RLC_Par_z_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Par_z_ende_TextBox.TabIndex = 10
        Me.RLC_Par_z_ende_TextBox.Text = "0.05"
        '
        'RLC_Par_x_start_TextBox
        '
        Me.RLC_Par_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.RLC_Par_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_x_start_TextBox.Name = "RLC_Par_x_start_TextBox"
        Me.RLC_Par_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Par_x_start_TextBox.TabIndex = 0
        Me.RLC_Par_x_start_TextBox.Text = "0"
        '
        'RLC_Par_Name_TextBox
        '
        Me.RLC_Par_Name_TextBox.Location = New System.Drawing.Point(19, 212)
        Me.RLC_Par_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_Name_TextBox.Name = "RLC_Par_Name_TextBox"
        Me.RLC_Par_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.RLC_Par_Name_TextBox.TabIndex = 13
        Me.RLC_Par_Name_TextBox.Text = "RLC1"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(16, 196)
        Me.Label77.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(35, 13)
        Me.Label77.TabIndex = 12
        Me.Label77.Text = "Name"
        '
        'RLC_Par_y_start_TextBox
        '
        Me.RLC_Par_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.RLC_Par_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_y_start_TextBox.Name = "RLC_Par_y_start_TextBox"
        Me.RLC_Par_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Par_y_start_TextBox.TabIndex = 1
        Me.RLC_Par_y_start_TextBox.Text = "0"
        '
        'RLC_Par_z_start_TextBox
        '
        Me.RLC_Par_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.RLC_Par_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_z_start_TextBox.Name = "RLC_Par_z_start_TextBox"
        Me.RLC_Par_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Par_z_start_TextBox.TabIndex = 2
        Me.RLC_Par_z_start_TextBox.Text = "0.05"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(62, 166)
        Me.Label78.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(39, 13)
        Me.Label78.TabIndex = 11
        Me.Label78.Text = "z ende"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(62, 31)
        Me.Label79.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(35, 13)
        Me.Label79.TabIndex = 3
        Me.Label79.Text = "x start"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(62, 54)
        Me.Label80.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(35, 13)
        Me.Label80.TabIndex = 4
        Me.Label80.Text = "y start"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(62, 143)
        Me.Label81.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(39, 13)
        Me.Label81.TabIndex = 9
        Me.Label81.Text = "y ende"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(62, 76)
        Me.Label82.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(35, 13)
        Me.Label82.TabIndex = 5
        Me.Label82.Text = "z start"
        '
        'RLC_Par_y_ende_TextBox
        '
        Me.RLC_Par_y_ende_TextBox.Location = New System.Drawing.Point(116, 141)
        Me.RLC_Par_y_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_y_ende_TextBox.Name = "RLC_Par_y_ende_TextBox"
        Me.RLC_Par_y_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Par_y_ende_TextBox.TabIndex = 8
        Me.RLC_Par_y_ende_TextBox.Text = "0.1"
        '
        'RLC_Par_x_ende_TextBox
        '
        Me.RLC_Par_x_ende_TextBox.Location = New System.Drawing.Point(116, 118)
        Me.RLC_Par_x_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RLC_Par_x_ende_TextBox.Name = "RLC_Par_x_ende_TextBox"
        Me.RLC_Par_x_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.RLC_Par_x_ende_TextBox.TabIndex = 6
        Me.RLC_Par_x_ende_TextBox.Text = "0"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(62, 120)
        Me.Label83.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(39, 13)
        Me.Label83.TabIndex = 7
        Me.Label83.Text = "x ende"
        '
        'Container_3D_Eingabe_ImageList
        '
        Me.Container_3D_Eingabe_ImageList.ImageStream = CType(resources.GetObject("Container_3D_Eingabe_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Container_3D_Eingabe_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.Container_3D_Eingabe_ImageList.Images.SetKeyName(0, "wire.png")
        Me.Container_3D_Eingabe_ImageList.Images.SetKeyName(1, "RLC_Ser.png")
        Me.Container_3D_Eingabe_ImageList.Images.SetKeyName(2, "RLC_Par.png")
        Me.Container_3D_Eingabe_ImageList.Images.SetKeyName(3, "wire_Eingabe.png")
        '
        'Container_3D_Eingabefenster_PictureBox
        '
        Me.Container_3D_Eingabefenster_PictureBox.BackColor = System.Drawing.Color.White
        Me.Container_3D_Eingabefenster_PictureBox.Image = CType(resources.GetObject("Container_3D_Eingabefenster_PictureBox.Image"), System.Drawing.Image)
        Me.Container_3D_Eingabefenster_PictureBox.Location = New System.Drawing.Point(784, 7)
        Me.Container_3D_Eingabefenster_PictureBox.Name = "Container_3D_Eingabefenster_PictureBox"
        Me.Container_3D_Eingabefenster_PictureBox.Size = New System.Drawing.Size(65, 68)
        Me.Container_3D_Eingabefenster_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Container_3D_Eingabefenster_PictureBox.TabIndex = 23
        Me.Container_3D_Eingabefenster_PictureBox.TabStop = False
        '
        'Objekt_TAG_zum_Löschen
        '
        Me.Objekt_TAG_zum_Löschen.AutoSize = True
        Me.Objekt_TAG_zum_Löschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Objekt_TAG_zum_Löschen.Location = New System.Drawing.Point(756, 9)
        Me.Objekt_TAG_zum_Löschen.Name = "Objekt_TAG_zum_Löschen"
        Me.Objekt_TAG_zum_Löschen.Size = New System.Drawing.Size(25, 25)
        Me.Objekt_TAG_zum_Löschen.TabIndex = 24
        Me.Objekt_TAG_zum_Löschen.Text = "0"
        '
        'Strom_TabControl
        '
        Me.Strom_TabControl.Controls.Add(Me.TabPage14)
        Me.Strom_TabControl.Location = New System.Drawing.Point(98, 58)
        Me.Strom_TabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.Strom_TabControl.Name = "Strom_TabControl"
        Me.Strom_TabControl.SelectedIndex = 0
        Me.Strom_TabControl.Size = New System.Drawing.Size(149, 72)
        Me.Strom_TabControl.TabIndex = 25
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Strom_File_RadioButton)
        Me.TabPage14.Controls.Add(Me.GroupBox5)
        Me.TabPage14.Controls.Add(Me.Strom_Single_RadioButton)
        Me.TabPage14.Controls.Add(Me.GroupBox6)
        Me.TabPage14.Controls.Add(Me.Label89)
        Me.TabPage14.Controls.Add(Me.Stromquelle_z_ende_TextBox)
        Me.TabPage14.Controls.Add(Me.Stromquelle_x_start_TextBox)
        Me.TabPage14.Controls.Add(Me.Stromquelle_Name_TextBox)
        Me.TabPage14.Controls.Add(Me.Label90)
        Me.TabPage14.Controls.Add(Me.Stromquelle_y_start_TextBox)
        Me.TabPage14.Controls.Add(Me.Stromquelle_z_start_TextBox)
        Me.TabPage14.Controls.Add(Me.Label91)
        Me.TabPage14.Controls.Add(Me.Label92)
        Me.TabPage14.Controls.Add(Me.Label93)
        Me.TabPage14.Controls.Add(Me.Label94)
        Me.TabPage14.Controls.Add(Me.Label95)
        Me.TabPage14.Controls.Add(Me.Stromquelle_y_ende_TextBox)
        Me.TabPage14.Controls.Add(Me.Stromquelle_x_ende_TextBox)
        Me.TabPage14.Controls.Add(Me.Label96)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage14.Size = New System.Drawing.Size(141, 46)
        Me.TabPage14.TabIndex = 0
        Me.TabPage14.Text = "Geometrie Daten / Elektrische  Daten"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'Strom_File_RadioButton
        '
        Me.Strom_File_RadioButton.AutoSize = True
        Me.Strom_File_RadioButton.Location = New System.Drawing.Point(38, 334)
        Me.Strom_File_RadioButton.Name = "Strom_File_RadioButton"
        Me.Strom_File_RadioButton.Size = New System.Drawing.Size(131, 17)
        Me.Strom_File_RadioButton.TabIndex = 22
        Me.Strom_File_RadioButton.Text = "Stromquelle Daten File"
        Me.Strom_File_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Stromquelle_3D_Datei_Pfad)
        Me.GroupBox5.Controls.Add(Me.Strom_DateiName)
        Me.GroupBox5.Controls.Add(Me.Stromquelle_öffne_Zeit_Datei_PictureBox)
        Me.GroupBox5.Location = New System.Drawing.Point(19, 336)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(245, 61)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = " "
        '
        'Stromquelle_3D_Datei_Pfad
        '
        Me.Stromquelle_3D_Datei_Pfad.AutoSize = True
        Me.Stromquelle_3D_Datei_Pfad.Location = New System.Drawing.Point(67, 50)
        Me.Stromquelle_3D_Datei_Pfad.Name = "Stromquelle_3D_Datei_Pfad"
        Me.Stromquelle_3D_Datei_Pfad.Size = New System.Drawing.Size(54, 13)
        Me.Stromquelle_3D_Datei_Pfad.TabIndex = 2
        Me.Stromquelle_3D_Datei_Pfad.Text = "DateiPfad"
        Me.Stromquelle_3D_Datei_Pfad.Visible = False
        '
        'Strom_DateiName
        '
        Me.Strom_DateiName.AutoSize = True
        Me.Strom_DateiName.Location = New System.Drawing.Point(67, 30)
        Me.Strom_DateiName.Name = "Strom_DateiName"
        Me.Strom_DateiName.Size = New System.Drawing.Size(40, 13)
        Me.Strom_DateiName.TabIndex = 1
        Me.Strom_DateiName.Text = "-----------"
        '
        'Stromquelle_öffne_Zeit_Datei_PictureBox
        '
        Me.Stromquelle_öffne_Zeit_Datei_PictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Stromquelle_öffne_Zeit_Datei_PictureBox.Location = New System.Drawing.Point(16, 24)
        Me.Stromquelle_öffne_Zeit_Datei_PictureBox.Name = "Stromquelle_öffne_Zeit_Datei_PictureBox"
        Me.Stromquelle_öffne_Zeit_Datei_PictureBox.Size = New System.Drawing.Size(24, 24)
        Me.Stromquelle_öffne_Zeit_Datei_PictureBox.TabIndex = 0
        Me.Stromquelle_öffne_Zeit_Datei_PictureBox.TabStop = False
        '
        'Strom_Single_RadioButton
        '
        Me.Strom_Single_RadioButton.AutoSize = True
        Me.Strom_Single_RadioButton.Checked = True
        Me.Strom_Single_RadioButton.Location = New System.Drawing.Point(38, 237)
        Me.Strom_Single_RadioButton.Name = "Strom_Single_RadioButton"
        Me.Strom_Single_RadioButton.Size = New System.Drawing.Size(80, 17)
        Me.Strom_Single_RadioButton.TabIndex = 20
        Me.Strom_Single_RadioButton.TabStop = True
        Me.Strom_Single_RadioButton.Text = "Stromquelle"
        Me.Strom_Single_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Stromquelle_Innenwiderstand_TextBox)
        Me.GroupBox6.Controls.Add(Me.Stromquelle_Phase_TextBox)
        Me.GroupBox6.Controls.Add(Me.Stromquelle_Amplitude_TextBox)
        Me.GroupBox6.Controls.Add(Me.Label86)
        Me.GroupBox6.Controls.Add(Me.Label87)
        Me.GroupBox6.Controls.Add(Me.Label88)
        Me.GroupBox6.Location = New System.Drawing.Point(19, 237)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(245, 93)
        Me.GroupBox6.TabIndex = 19
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = " "
        '
        'Stromquelle_Innenwiderstand_TextBox
        '
        Me.Stromquelle_Innenwiderstand_TextBox.Location = New System.Drawing.Point(146, 66)
        Me.Stromquelle_Innenwiderstand_TextBox.Name = "Stromquelle_Innenwiderstand_TextBox"
        Me.Stromquelle_Innenwiderstand_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.Stromquelle_Innenwiderstand_TextBox.TabIndex = 21
        Me.Stromquelle_Innenwiderstand_TextBox.Text = "1e9"
        '
        'Stromquelle_Phase_TextBox
        '
        Me.Stromquelle_Phase_TextBox.Location = New System.Drawing.Point(146, 42)
        Me.Stromquelle_Phase_TextBox.Name = "Stromquelle_Phase_TextBox"
        Me.Stromquelle_Phase_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.Stromquelle_Phase_TextBox.TabIndex = 20
        Me.Stromquelle_Phase_TextBox.Text = "0"
        '
        'Stromquelle_Amplitude_TextBox
        '
        Me.Stromquelle_Amplitude_TextBox.Location = New System.Drawing.Point(146, 19)
        Me.Stromquelle_Amplitude_TextBox.Name = "Stromquelle_Amplitude_TextBox"
        Me.Stromquelle_Amplitude_TextBox.Size = New System.Drawing.Size(59, 20)
        Me.Stromquelle_Amplitude_TextBox.TabIndex = 19
        Me.Stromquelle_Amplitude_TextBox.Text = "1"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(16, 71)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(114, 13)
        Me.Label86.TabIndex = 18
        Me.Label86.Text = "Innenwiderstand [ohm]"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(61, 45)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(69, 13)
        Me.Label87.TabIndex = 17
        Me.Label87.Text = "Phase [Grad]"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(61, 21)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(69, 13)
        Me.Label88.TabIndex = 16
        Me.Label88.Text = "Amplitude [V]"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(4, 10)
        Me.Label89.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(62, 13)
        Me.Label89.TabIndex = 15
        Me.Label89.Text = "Stromquelle"
        '
        'Stromquelle_z_ende_TextBox
        '
        Me.Stromquelle_z_ende_TextBox.Location = New System.Drawing.Point(116, 163)
        Me.Stromquelle_z_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Stromquelle_z_ende_TextBox.Name = "Stromquelle_z_ende_TextBox"
        Me.Stromquelle_z_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Stromquelle_z_ende_TextBox.TabIndex = 10
        Me.Stromquelle_z_ende_TextBox.Text = "0.05"
        '
        'Stromquelle_x_start_TextBox
        '
        Me.Stromquelle_x_start_TextBox.Location = New System.Drawing.Point(116, 28)
        Me.Stromquelle_x_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Stromquelle_x_start_TextBox.Name = "Stromquelle_x_start_TextBox"
        Me.Stromquelle_x_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Stromquelle_x_start_TextBox.TabIndex = 0
        Me.Stromquelle_x_start_TextBox.Text = "0"
        '
        'Stromquelle_Name_TextBox
        '
        Me.Stromquelle_Name_TextBox.Location = New System.Drawing.Point(19, 212)
        Me.Stromquelle_Name_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Stromquelle_Name_TextBox.Name = "Stromquelle_Name_TextBox"
        Me.Stromquelle_Name_TextBox.Size = New System.Drawing.Size(245, 20)
        Me.Stromquelle_Name_TextBox.TabIndex = 13
        Me.Stromquelle_Name_TextBox.Text = "I quelle 1"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(16, 196)
        Me.Label90.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(35, 13)
        Me.Label90.TabIndex = 12
        Me.Label90.Text = "Name"
        '
        'Stromquelle_y_start_TextBox
        '
        Me.Stromquelle_y_start_TextBox.Location = New System.Drawing.Point(116, 51)
        Me.Stromquelle_y_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Stromquelle_y_start_TextBox.Name = "Stromquelle_y_start_TextBox"
        Me.Stromquelle_y_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Stromquelle_y_start_TextBox.TabIndex = 1
        Me.Stromquelle_y_start_TextBox.Text = "0"
        '
        'Stromquelle_z_start_TextBox
        '
        Me.Stromquelle_z_start_TextBox.Location = New System.Drawing.Point(116, 74)
        Me.Stromquelle_z_start_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Stromquelle_z_start_TextBox.Name = "Stromquelle_z_start_TextBox"
        Me.Stromquelle_z_start_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Stromquelle_z_start_TextBox.TabIndex = 2
        Me.Stromquelle_z_start_TextBox.Text = "0.05"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(62, 166)
        Me.Label91.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(39, 13)
        Me.Label91.TabIndex = 11
        Me.Label91.Text = "z ende"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(62, 31)
        Me.Label92.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(35, 13)
        Me.Label92.TabIndex = 3
        Me.Label92.Text = "x start"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(62, 54)
        Me.Label93.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(35, 13)
        Me.Label93.TabIndex = 4
        Me.Label93.Text = "y start"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(62, 143)
        Me.Label94.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(39, 13)
        Me.Label94.TabIndex = 9
        Me.Label94.Text = "y ende"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(62, 76)
        Me.Label95.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(35, 13)
        Me.Label95.TabIndex = 5
        Me.Label95.Text = "z start"
        '
        'Stromquelle_y_ende_TextBox
        '
        Me.Stromquelle_y_ende_TextBox.Location = New System.Drawing.Point(116, 141)
        Me.Stromquelle_y_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Stromquelle_y_ende_TextBox.Name = "Stromquelle_y_ende_TextBox"
        Me.Stromquelle_y_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Stromquelle_y_ende_TextBox.TabIndex = 8
        Me.Stromquelle_y_ende_TextBox.Text = "0.1"
        '
        'Stromquelle_x_ende_TextBox
        '
        Me.Stromquelle_x_ende_TextBox.Location = New System.Drawing.Point(116, 118)
        Me.Stromquelle_x_ende_TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Stromquelle_x_ende_TextBox.Name = "Stromquelle_x_ende_TextBox"
        Me.Stromquelle_x_ende_TextBox.Size = New System.Drawing.Size(78, 20)
        Me.Stromquelle_x_ende_TextBox.TabIndex = 6
        Me.Stromquelle_x_ende_TextBox.Text = "0"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(62, 120)
        Me.Label96.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(39, 13)
        Me.Label96.TabIndex = 7
        Me.Label96.Text = "x ende"
        '
        'Container_3D_Eingabefenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 642)
        Me.Controls.Add(Me.Strom_TabControl)
        Me.Controls.Add(Me.Objekt_TAG_zum_Löschen)
        Me.Controls.Add(Me.Container_3D_Eingabefenster_PictureBox)
        Me.Controls.Add(Me.RLC_Par_TabControl)
        Me.Controls.Add(Me.RLC_Ser_TabControl)
        Me.Controls.Add(Me.Spannung_TabControl)
        Me.Controls.Add(Me.Helix_TabControl)
        Me.Controls.Add(Me.Wire_TabControl)
        Me.Controls.Add(Me.Kugel_TabControl)
        Me.Controls.Add(Me.Rechteck_TabControl)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Zylinder_TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(312, 544)
        Me.Name = "Container_3D_Eingabefenster"
        Me.RightToLeftLayout = True
        Me.Text = "Container_3D_Eingabefenster"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Rechteck_TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Zylinder_TabControl.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Kugel_TabControl.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Wire_TabControl.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.PictureBox_Wire_Eingabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Helix_TabControl.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.Spannung_TabControl.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Spannungsquelle_öffne_Zeit_Datei_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.RLC_Ser_TabControl.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        CType(Me.PictureBox_RLC_Ser_Eingabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.RLC_Par_TabControl.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        CType(Me.PictureBox_RLC_Par_Eingabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Container_3D_Eingabefenster_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Strom_TabControl.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.Stromquelle_öffne_Zeit_Datei_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
