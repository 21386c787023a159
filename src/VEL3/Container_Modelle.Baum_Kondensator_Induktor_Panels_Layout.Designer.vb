Partial Class Container_Modelle
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_Modelle))
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Size = New System.Drawing.Size(389, 724)
        Me.SplitContainer2.SplitterDistance = 100
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TreeView_Modelle_parameter)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(389, 100)
        Me.Panel1.TabIndex = 0
        '
        'TreeView_Modelle_parameter
        '
        Me.TreeView_Modelle_parameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_Modelle_parameter.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_Modelle_parameter.Name = "TreeView_Modelle_parameter"
        Me.TreeView_Modelle_parameter.Size = New System.Drawing.Size(389, 100)
        Me.TreeView_Modelle_parameter.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Kondensator_Panel)
        Me.Panel2.Controls.Add(Me.Inductor_Geometrie_Daten_Panel)
        Me.Panel2.Controls.Add(Me.Inductor_Panel)
        Me.Panel2.Controls.Add(Me.Modell_Knoten_Eigenschaften_Panel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(389, 621)
        Me.Panel2.TabIndex = 0
        '
        'Kondensator_Panel
        '
        Me.Kondensator_Panel.BackColor = System.Drawing.Color.White
        Me.Kondensator_Panel.Controls.Add(Me.Kondensator_Spice_Model_Erstellen)
        Me.Kondensator_Panel.Controls.Add(Me.GroupBox14)
        Me.Kondensator_Panel.Controls.Add(Me.Button7)
        Me.Kondensator_Panel.Controls.Add(Me.Modelle_Kondensator_Panel5)
        Me.Kondensator_Panel.Controls.Add(Me.GroupBox13)
        Me.Kondensator_Panel.Controls.Add(Me.Kondensator_Spice_Model_Erstellen_old)
        Me.Kondensator_Panel.Controls.Add(Me.Modelle_Kondensator_TextBox8)
        Me.Kondensator_Panel.Controls.Add(Me.Panel12)
        Me.Kondensator_Panel.Controls.Add(Me.Button12)
        Me.Kondensator_Panel.Location = New System.Drawing.Point(17, 144)
        Me.Kondensator_Panel.Name = "Kondensator_Panel"
        Me.Kondensator_Panel.Size = New System.Drawing.Size(282, 483)
        Me.Kondensator_Panel.TabIndex = 8
        Me.Kondensator_Panel.Visible = False
        '
        'Kondensator_Spice_Model_Erstellen
        '
        Me.Kondensator_Spice_Model_Erstellen.BackColor = System.Drawing.Color.White
        Me.Kondensator_Spice_Model_Erstellen.BackgroundImage = CType(resources.GetObject("Kondensator_Spice_Model_Erstellen.BackgroundImage"), System.Drawing.Image)
        Me.Kondensator_Spice_Model_Erstellen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Kondensator_Spice_Model_Erstellen.Location = New System.Drawing.Point(38, 12)
        Me.Kondensator_Spice_Model_Erstellen.Name = "Kondensator_Spice_Model_Erstellen"
        Me.Kondensator_Spice_Model_Erstellen.Size = New System.Drawing.Size(32, 32)
        Me.Kondensator_Spice_Model_Erstellen.TabIndex = 80
        Me.Kondensator_Spice_Model_Erstellen.UseVisualStyleBackColor = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Kondensator_Fit_CheckBox1)
        Me.GroupBox14.Controls.Add(Me.Modelle_Kondensator_Ausgabe_format_GroupBox2)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 252)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(266, 147)
        Me.GroupBox14.TabIndex = 79
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "settings for data"
        Me.GroupBox14.Visible = False
        '
        'Kondensator_Fit_CheckBox1
        '
        Me.Kondensator_Fit_CheckBox1.AutoSize = True
        Me.Kondensator_Fit_CheckBox1.Location = New System.Drawing.Point(23, 26)
        Me.Kondensator_Fit_CheckBox1.Name = "Kondensator_Fit_CheckBox1"
        Me.Kondensator_Fit_CheckBox1.Size = New System.Drawing.Size(75, 17)
        Me.Kondensator_Fit_CheckBox1.TabIndex = 65
        Me.Kondensator_Fit_CheckBox1.Text = "mirror data"
        Me.Kondensator_Fit_CheckBox1.UseVisualStyleBackColor = True
        Me.Kondensator_Fit_CheckBox1.Visible = False
        '
        'Modelle_Kondensator_Ausgabe_format_GroupBox2
        '
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.Controls.Add(Me.Modelle_Kondensator_Label7)
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.Controls.Add(Me.Modelle_Kondensator_CheckBox1)
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.Controls.Add(Me.Modelle_Kondensator_TextBox7)
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.Location = New System.Drawing.Point(15, 59)
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.Name = "Modelle_Kondensator_Ausgabe_format_GroupBox2"
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.Size = New System.Drawing.Size(195, 76)
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.TabIndex = 70
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.TabStop = False
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.Text = "output format"
        '
        'Modelle_Kondensator_Label7
        '
        Me.Modelle_Kondensator_Label7.AutoSize = True
        Me.Modelle_Kondensator_Label7.Location = New System.Drawing.Point(52, 43)
        Me.Modelle_Kondensator_Label7.Name = "Modelle_Kondensator_Label7"
        Me.Modelle_Kondensator_Label7.Size = New System.Drawing.Size(31, 13)
        Me.Modelle_Kondensator_Label7.TabIndex = 49
        Me.Modelle_Kondensator_Label7.Text = "digits"
        '
        'Modelle_Kondensator_CheckBox1
        '
        Me.Modelle_Kondensator_CheckBox1.AutoSize = True
        Me.Modelle_Kondensator_CheckBox1.Location = New System.Drawing.Point(29, 19)
        Me.Modelle_Kondensator_CheckBox1.Name = "Modelle_Kondensator_CheckBox1"
        Me.Modelle_Kondensator_CheckBox1.Size = New System.Drawing.Size(110, 17)
        Me.Modelle_Kondensator_CheckBox1.TabIndex = 47
        Me.Modelle_Kondensator_CheckBox1.Text = "round coefficients"
        Me.Modelle_Kondensator_CheckBox1.UseVisualStyleBackColor = True
        '
        'Modelle_Kondensator_TextBox7
        '
        Me.Modelle_Kondensator_TextBox7.Location = New System.Drawing.Point(91, 40)
        Me.Modelle_Kondensator_TextBox7.Name = "Modelle_Kondensator_TextBox7"
        Me.Modelle_Kondensator_TextBox7.Size = New System.Drawing.Size(78, 20)
        Me.Modelle_Kondensator_TextBox7.TabIndex = 48
        Me.Modelle_Kondensator_TextBox7.Text = "4"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.Location = New System.Drawing.Point(112, 12)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(32, 32)
        Me.Button7.TabIndex = 78
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Modelle_Kondensator_Panel5
        '
        Me.Modelle_Kondensator_Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Modelle_Kondensator_Panel5.Controls.Add(Me.Modelle_Kondensator_Button10)
        Me.Modelle_Kondensator_Panel5.Controls.Add(Me.Modelle_Kondensator_Button2)
        Me.Modelle_Kondensator_Panel5.Controls.Add(Me.Modelle_Kondensator_Label6)
        Me.Modelle_Kondensator_Panel5.Controls.Add(Me.Modelle_Kondensator_TextBox6)
        Me.Modelle_Kondensator_Panel5.Controls.Add(Me.Modelle_Kondensator_Label1)
        Me.Modelle_Kondensator_Panel5.Controls.Add(Me.Modelle_Kondensator_TextBox1)
        Me.Modelle_Kondensator_Panel5.Location = New System.Drawing.Point(93, 411)
        Me.Modelle_Kondensator_Panel5.Name = "Modelle_Kondensator_Panel5"
        Me.Modelle_Kondensator_Panel5.Size = New System.Drawing.Size(168, 45)
        Me.Modelle_Kondensator_Panel5.TabIndex = 66
        Me.Modelle_Kondensator_Panel5.Visible = False
        '
        'Modelle_Kondensator_Button10
        '
        Me.Modelle_Kondensator_Button10.Location = New System.Drawing.Point(1102, 7)
        Me.Modelle_Kondensator_Button10.Name = "Modelle_Kondensator_Button10"
        Me.Modelle_Kondensator_Button10.Size = New System.Drawing.Size(50, 24)
        Me.Modelle_Kondensator_Button10.TabIndex = 55
        Me.Modelle_Kondensator_Button10.Text = "Button1"
        Me.Modelle_Kondensator_Button10.UseVisualStyleBackColor = True
        '
        'Modelle_Kondensator_Button2
        '
        Me.Modelle_Kondensator_Button2.Location = New System.Drawing.Point(978, 18)
        Me.Modelle_Kondensator_Button2.Name = "Modelle_Kondensator_Button2"
        Me.Modelle_Kondensator_Button2.Size = New System.Drawing.Size(111, 21)
        Me.Modelle_Kondensator_Button2.TabIndex = 54
        Me.Modelle_Kondensator_Button2.Text = "copy to clipboard"
        Me.Modelle_Kondensator_Button2.UseVisualStyleBackColor = True
        '
        'Modelle_Kondensator_Label6
        '
        Me.Modelle_Kondensator_Label6.AutoSize = True
        Me.Modelle_Kondensator_Label6.Location = New System.Drawing.Point(204, 29)
        Me.Modelle_Kondensator_Label6.Name = "Modelle_Kondensator_Label6"
        Me.Modelle_Kondensator_Label6.Size = New System.Drawing.Size(10, 13)
        Me.Modelle_Kondensator_Label6.TabIndex = 53
        Me.Modelle_Kondensator_Label6.Text = ")"
        '
        'Modelle_Kondensator_TextBox6
        '
        Me.Modelle_Kondensator_TextBox6.Location = New System.Drawing.Point(159, 23)
        Me.Modelle_Kondensator_TextBox6.Name = "Modelle_Kondensator_TextBox6"
        Me.Modelle_Kondensator_TextBox6.Size = New System.Drawing.Size(45, 20)
        Me.Modelle_Kondensator_TextBox6.TabIndex = 52
        Me.Modelle_Kondensator_TextBox6.Text = "x"
        '
        'Modelle_Kondensator_Label1
        '
        Me.Modelle_Kondensator_Label1.AutoSize = True
        Me.Modelle_Kondensator_Label1.Location = New System.Drawing.Point(72, 30)
        Me.Modelle_Kondensator_Label1.Name = "Modelle_Kondensator_Label1"
        Me.Modelle_Kondensator_Label1.Size = New System.Drawing.Size(87, 13)
        Me.Modelle_Kondensator_Label1.TabIndex = 51
        Me.Modelle_Kondensator_Label1.Text = "funktion:           f("
        '
        'Modelle_Kondensator_TextBox1
        '
        Me.Modelle_Kondensator_TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Modelle_Kondensator_TextBox1.Location = New System.Drawing.Point(75, 45)
        Me.Modelle_Kondensator_TextBox1.Multiline = True
        Me.Modelle_Kondensator_TextBox1.Name = "Modelle_Kondensator_TextBox1"
        Me.Modelle_Kondensator_TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Modelle_Kondensator_TextBox1.Size = New System.Drawing.Size(1014, 95)
        Me.Modelle_Kondensator_TextBox1.TabIndex = 50
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Modelle_Kondensator_CheckBox2)
        Me.GroupBox13.Controls.Add(Me.Modelle_Kondensator_TextBox2)
        Me.GroupBox13.Controls.Add(Me.Label88)
        Me.GroupBox13.Controls.Add(Me.Kondensator_Pre_Fit_CheckBox1_neu)
        Me.GroupBox13.Controls.Add(Me.Modelle_Kondensator_welche_Art_neu)
        Me.GroupBox13.Location = New System.Drawing.Point(9, 66)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(263, 180)
        Me.GroupBox13.TabIndex = 71
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "settings for model"
        '
        'Modelle_Kondensator_CheckBox2
        '
        Me.Modelle_Kondensator_CheckBox2.AutoSize = True
        Me.Modelle_Kondensator_CheckBox2.Enabled = False
        Me.Modelle_Kondensator_CheckBox2.Location = New System.Drawing.Point(23, 142)
        Me.Modelle_Kondensator_CheckBox2.Name = "Modelle_Kondensator_CheckBox2"
        Me.Modelle_Kondensator_CheckBox2.Size = New System.Drawing.Size(123, 17)
        Me.Modelle_Kondensator_CheckBox2.TabIndex = 79
        Me.Modelle_Kondensator_CheckBox2.Text = "only odd coefficients"
        Me.Modelle_Kondensator_CheckBox2.UseVisualStyleBackColor = True
        '
        'Modelle_Kondensator_TextBox2
        '
        Me.Modelle_Kondensator_TextBox2.Enabled = False
        Me.Modelle_Kondensator_TextBox2.Location = New System.Drawing.Point(78, 117)
        Me.Modelle_Kondensator_TextBox2.Name = "Modelle_Kondensator_TextBox2"
        Me.Modelle_Kondensator_TextBox2.Size = New System.Drawing.Size(78, 20)
        Me.Modelle_Kondensator_TextBox2.TabIndex = 77
        Me.Modelle_Kondensator_TextBox2.Text = "5"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(20, 121)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(53, 13)
        Me.Label88.TabIndex = 78
        Me.Label88.Text = "Poly Grad"
        '
        'Kondensator_Pre_Fit_CheckBox1_neu
        '
        Me.Kondensator_Pre_Fit_CheckBox1_neu.AutoSize = True
        Me.Kondensator_Pre_Fit_CheckBox1_neu.Checked = True
        Me.Kondensator_Pre_Fit_CheckBox1_neu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Kondensator_Pre_Fit_CheckBox1_neu.Location = New System.Drawing.Point(23, 72)
        Me.Kondensator_Pre_Fit_CheckBox1_neu.Name = "Kondensator_Pre_Fit_CheckBox1_neu"
        Me.Kondensator_Pre_Fit_CheckBox1_neu.Size = New System.Drawing.Size(76, 17)
        Me.Kondensator_Pre_Fit_CheckBox1_neu.TabIndex = 76
        Me.Kondensator_Pre_Fit_CheckBox1_neu.Text = "Pre- Fitting"
        Me.Kondensator_Pre_Fit_CheckBox1_neu.UseVisualStyleBackColor = True
        '
        'Modelle_Kondensator_welche_Art_neu
        '
        Me.Modelle_Kondensator_welche_Art_neu.FormattingEnabled = True
        Me.Modelle_Kondensator_welche_Art_neu.Items.AddRange(New Object() {"charge model based on Peda FIT (TANH)", "charge model based on Polynom FIT", "model based on look up table direct", "model based on look up table with current control"})
        Me.Modelle_Kondensator_welche_Art_neu.Location = New System.Drawing.Point(12, 35)
        Me.Modelle_Kondensator_welche_Art_neu.Name = "Modelle_Kondensator_welche_Art_neu"
        Me.Modelle_Kondensator_welche_Art_neu.Size = New System.Drawing.Size(240, 21)
        Me.Modelle_Kondensator_welche_Art_neu.TabIndex = 75
        Me.Modelle_Kondensator_welche_Art_neu.Text = "charge model based on Peda FIT (TANH)"
        '
        'Kondensator_Spice_Model_Erstellen_old
        '
        Me.Kondensator_Spice_Model_Erstellen_old.BackColor = System.Drawing.Color.White
        Me.Kondensator_Spice_Model_Erstellen_old.BackgroundImage = CType(resources.GetObject("Kondensator_Spice_Model_Erstellen_old.BackgroundImage"), System.Drawing.Image)
        Me.Kondensator_Spice_Model_Erstellen_old.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Kondensator_Spice_Model_Erstellen_old.Location = New System.Drawing.Point(189, 18)
        Me.Kondensator_Spice_Model_Erstellen_old.Name = "Kondensator_Spice_Model_Erstellen_old"
        Me.Kondensator_Spice_Model_Erstellen_old.Size = New System.Drawing.Size(32, 32)
        Me.Kondensator_Spice_Model_Erstellen_old.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.Kondensator_Spice_Model_Erstellen_old, "create spice model")
        Me.Kondensator_Spice_Model_Erstellen_old.UseVisualStyleBackColor = False
        Me.Kondensator_Spice_Model_Erstellen_old.Visible = False
        '
        'Modelle_Kondensator_TextBox8
        '
        Me.Modelle_Kondensator_TextBox8.BackColor = System.Drawing.Color.Gainsboro
        Me.Modelle_Kondensator_TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Modelle_Kondensator_TextBox8.Location = New System.Drawing.Point(3, 414)
        Me.Modelle_Kondensator_TextBox8.Multiline = True
        Me.Modelle_Kondensator_TextBox8.Name = "Modelle_Kondensator_TextBox8"
        Me.Modelle_Kondensator_TextBox8.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Modelle_Kondensator_TextBox8.Size = New System.Drawing.Size(60, 16)
        Me.Modelle_Kondensator_TextBox8.TabIndex = 67
        Me.Modelle_Kondensator_TextBox8.Visible = False
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel12.Location = New System.Drawing.Point(8, 57)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(484, 2)
        Me.Panel12.TabIndex = 43
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), System.Drawing.Image)
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button12.Location = New System.Drawing.Point(240, 16)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(32, 32)
        Me.Button12.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.Button12, "preview frequency points")
        Me.Button12.UseVisualStyleBackColor = False
        Me.Button12.Visible = False
        '
        'Inductor_Geometrie_Daten_Panel
        '
        Me.Inductor_Geometrie_Daten_Panel.BackColor = System.Drawing.Color.White
        Me.Inductor_Geometrie_Daten_Panel.Controls.Add(Me.GroupBox8)
        Me.Inductor_Geometrie_Daten_Panel.Controls.Add(Me.Button6)
        Me.Inductor_Geometrie_Daten_Panel.Controls.Add(Me.Panel11)
        Me.Inductor_Geometrie_Daten_Panel.Controls.Add(Me.inductor_preview_impedanz_Button7)
        Me.Inductor_Geometrie_Daten_Panel.Location = New System.Drawing.Point(312, 4)
        Me.Inductor_Geometrie_Daten_Panel.Name = "Inductor_Geometrie_Daten_Panel"
        Me.Inductor_Geometrie_Daten_Panel.Size = New System.Drawing.Size(107, 74)
        Me.Inductor_Geometrie_Daten_Panel.TabIndex = 7
        Me.Inductor_Geometrie_Daten_Panel.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label52)
        Me.GroupBox8.Controls.Add(Me.Induktor_Core_Lenght_TextBox_1)
        Me.GroupBox8.Controls.Add(Me.Label53)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.Label72)
        Me.GroupBox8.Controls.Add(Me.Induktor_Inner_radius_TextBox_1)
        Me.GroupBox8.Controls.Add(Me.Induktor_Outer_radius_TextBox_1)
        Me.GroupBox8.Controls.Add(Me.Label77)
        Me.GroupBox8.Controls.Add(Me.Label78)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 77)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(236, 110)
        Me.GroupBox8.TabIndex = 45
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Core"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(190, 77)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(29, 13)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "[mm]"
        '
        'Induktor_Core_Lenght_TextBox_1
        '
        Me.Induktor_Core_Lenght_TextBox_1.Location = New System.Drawing.Point(115, 75)
        Me.Induktor_Core_Lenght_TextBox_1.Name = "Induktor_Core_Lenght_TextBox_1"
        Me.Induktor_Core_Lenght_TextBox_1.Size = New System.Drawing.Size(59, 20)
        Me.Induktor_Core_Lenght_TextBox_1.TabIndex = 7
        Me.Induktor_Core_Lenght_TextBox_1.Text = "15"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(32, 78)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(67, 13)
        Me.Label53.TabIndex = 6
        Me.Label53.Text = "Core length :"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(189, 52)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(29, 13)
        Me.Label54.TabIndex = 5
        Me.Label54.Text = "[mm]"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(188, 27)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(29, 13)
        Me.Label72.TabIndex = 4
        Me.Label72.Text = "[mm]"
        '
        'Induktor_Inner_radius_TextBox_1
        '
        Me.Induktor_Inner_radius_TextBox_1.Location = New System.Drawing.Point(115, 50)
        Me.Induktor_Inner_radius_TextBox_1.Name = "Induktor_Inner_radius_TextBox_1"
        Me.Induktor_Inner_radius_TextBox_1.Size = New System.Drawing.Size(59, 20)
        Me.Induktor_Inner_radius_TextBox_1.TabIndex = 3
        Me.Induktor_Inner_radius_TextBox_1.Text = "20"
        '
        'Induktor_Outer_radius_TextBox_1
        '
        Me.Induktor_Outer_radius_TextBox_1.Location = New System.Drawing.Point(115, 25)
        Me.Induktor_Outer_radius_TextBox_1.Name = "Induktor_Outer_radius_TextBox_1"
        Me.Induktor_Outer_radius_TextBox_1.Size = New System.Drawing.Size(59, 20)
        Me.Induktor_Outer_radius_TextBox_1.TabIndex = 2
        Me.Induktor_Outer_radius_TextBox_1.Text = "12.5"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(31, 31)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(70, 13)
        Me.Label77.TabIndex = 1
        Me.Label77.Text = "Outer radius :"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(31, 54)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(68, 13)
        Me.Label78.TabIndex = 0
        Me.Label78.Text = "Inner radius :"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Location = New System.Drawing.Point(89, 14)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(32, 32)
        Me.Button6.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.Button6, "create spice model")
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Visible = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel11.Location = New System.Drawing.Point(8, 57)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(484, 2)
        Me.Panel11.TabIndex = 43
        '
        'inductor_preview_impedanz_Button7
        '
        Me.inductor_preview_impedanz_Button7.BackColor = System.Drawing.Color.White
        Me.inductor_preview_impedanz_Button7.BackgroundImage = CType(resources.GetObject("inductor_preview_impedanz_Button7.BackgroundImage"), System.Drawing.Image)
        Me.inductor_preview_impedanz_Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.inductor_preview_impedanz_Button7.Location = New System.Drawing.Point(28, 14)
        Me.inductor_preview_impedanz_Button7.Name = "inductor_preview_impedanz_Button7"
        Me.inductor_preview_impedanz_Button7.Size = New System.Drawing.Size(32, 32)
        Me.inductor_preview_impedanz_Button7.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.inductor_preview_impedanz_Button7, "preview for impedance")
        Me.inductor_preview_impedanz_Button7.UseVisualStyleBackColor = False
        '
        'Inductor_Panel
        '
        Me.Inductor_Panel.BackColor = System.Drawing.Color.White
        Me.Inductor_Panel.Controls.Add(Me.GroupBox11)
        Me.Inductor_Panel.Controls.Add(Me.GroupBox10)
        Me.Inductor_Panel.Controls.Add(Me.GroupBox7)
        Me.Inductor_Panel.Controls.Add(Me.Inductor_Label_info)
        Me.Inductor_Panel.Controls.Add(Me.Inductor_Label)
        Me.Inductor_Panel.Controls.Add(Me.create_Spice_Modell_Button)
        Me.Inductor_Panel.Controls.Add(Me.Panel14)
        Me.Inductor_Panel.Controls.Add(Me.preview_Frequency_Button)
        Me.Inductor_Panel.Location = New System.Drawing.Point(12, 15)
        Me.Inductor_Panel.Name = "Inductor_Panel"
        Me.Inductor_Panel.Size = New System.Drawing.Size(176, 95)
        Me.Inductor_Panel.TabIndex = 6
        Me.Inductor_Panel.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.power_loss_CheckBox)
        Me.GroupBox11.Location = New System.Drawing.Point(19, 425)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(199, 54)
        Me.GroupBox11.TabIndex = 72
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "special settings"
        '
        'power_loss_CheckBox
        '
        Me.power_loss_CheckBox.AutoSize = True
        Me.power_loss_CheckBox.Location = New System.Drawing.Point(23, 22)
        Me.power_loss_CheckBox.Name = "power_loss_CheckBox"
        Me.power_loss_CheckBox.Size = New System.Drawing.Size(99, 17)
        Me.power_loss_CheckBox.TabIndex = 0
        Me.power_loss_CheckBox.Text = "calc power loss"
        Me.power_loss_CheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Induktor_number_of_Wire_TextBox_1)
        Me.GroupBox10.Controls.Add(Me.Label79)
        Me.GroupBox10.Controls.Add(Me.Label65)
        Me.GroupBox10.Controls.Add(Me.TextBox_K_Faktor)
        Me.GroupBox10.Controls.Add(Me.RadioButton_Syntax_Spice3)
        Me.GroupBox10.Controls.Add(Me.RadioButton_Syntax_LTSpice)
        Me.GroupBox10.Location = New System.Drawing.Point(19, 68)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(502, 124)
        Me.GroupBox10.TabIndex = 71
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "settings for model"
        '
        'Induktor_number_of_Wire_TextBox_1
        '
        Me.Induktor_number_of_Wire_TextBox_1.Location = New System.Drawing.Point(162, 31)
        Me.Induktor_number_of_Wire_TextBox_1.Name = "Induktor_number_of_Wire_TextBox_1"
        Me.Induktor_number_of_Wire_TextBox_1.Size = New System.Drawing.Size(59, 20)
        Me.Induktor_number_of_Wire_TextBox_1.TabIndex = 1
        Me.Induktor_number_of_Wire_TextBox_1.Text = "1"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(15, 34)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(88, 13)
        Me.Label79.TabIndex = 0
        Me.Label79.Text = "number  of wire : "
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(159, 65)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(142, 13)
        Me.Label65.TabIndex = 3
        Me.Label65.Text = "mutual coupling coefficient  :"
        '
        'TextBox_K_Faktor
        '
        Me.TextBox_K_Faktor.Location = New System.Drawing.Point(162, 80)
        Me.TextBox_K_Faktor.Name = "TextBox_K_Faktor"
        Me.TextBox_K_Faktor.Size = New System.Drawing.Size(158, 20)
        Me.TextBox_K_Faktor.TabIndex = 2
        Me.TextBox_K_Faktor.Text = "0.999925"
        '
        'RadioButton_Syntax_Spice3
        '
        Me.RadioButton_Syntax_Spice3.AutoSize = True
        Me.RadioButton_Syntax_Spice3.Location = New System.Drawing.Point(17, 85)
        Me.RadioButton_Syntax_Spice3.Name = "RadioButton_Syntax_Spice3"
        Me.RadioButton_Syntax_Spice3.Size = New System.Drawing.Size(91, 17)
        Me.RadioButton_Syntax_Spice3.TabIndex = 1
        Me.RadioButton_Syntax_Spice3.Text = "Spice3 syntax"
        Me.RadioButton_Syntax_Spice3.UseVisualStyleBackColor = True
        '
        'RadioButton_Syntax_LTSpice
        '
        Me.RadioButton_Syntax_LTSpice.AutoSize = True
        Me.RadioButton_Syntax_LTSpice.Checked = True
        Me.RadioButton_Syntax_LTSpice.Location = New System.Drawing.Point(17, 63)
        Me.RadioButton_Syntax_LTSpice.Name = "RadioButton_Syntax_LTSpice"
        Me.RadioButton_Syntax_LTSpice.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton_Syntax_LTSpice.TabIndex = 0
        Me.RadioButton_Syntax_LTSpice.TabStop = True
        Me.RadioButton_Syntax_LTSpice.Text = "LT Spice syntax"
        Me.RadioButton_Syntax_LTSpice.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.LOG_STEP_RadioButton)
        Me.GroupBox7.Controls.Add(Me.Button8)
        Me.GroupBox7.Controls.Add(Me.Induktor_Anzahl_F_Punkte_downSample_TextBox)
        Me.GroupBox7.Controls.Add(Me.Panel17)
        Me.GroupBox7.Controls.Add(Me.reduziere_Daten_max_hold_RadioButton)
        Me.GroupBox7.Controls.Add(Me.Panel21)
        Me.GroupBox7.Controls.Add(Me.Induktor_Resample_F_Start_TextBox)
        Me.GroupBox7.Controls.Add(Me.Label51)
        Me.GroupBox7.Controls.Add(Me.Label71)
        Me.GroupBox7.Controls.Add(Me.Label81)
        Me.GroupBox7.Controls.Add(Me.Induktor_Resample_F_End_TextBox)
        Me.GroupBox7.Controls.Add(Me.Log_reduziere_in_Punkten_TextBox)
        Me.GroupBox7.Controls.Add(Me.Label73)
        Me.GroupBox7.Controls.Add(Me.Label83)
        Me.GroupBox7.Controls.Add(Me.Button10)
        Me.GroupBox7.Controls.Add(Me.frequency_steps_Lin_Log_RadioButton)
        Me.GroupBox7.Controls.Add(Me.RadioButton1)
        Me.GroupBox7.Controls.Add(Me.Label84)
        Me.GroupBox7.Controls.Add(Me.Lin_reduziere_in_Punkten_TextBox)
        Me.GroupBox7.Location = New System.Drawing.Point(19, 203)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(502, 208)
        Me.GroupBox7.TabIndex = 70
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "settings for sampling"
        '
        'LOG_STEP_RadioButton
        '
        Me.LOG_STEP_RadioButton.AutoSize = True
        Me.LOG_STEP_RadioButton.Checked = True
        Me.LOG_STEP_RadioButton.Location = New System.Drawing.Point(11, 84)
        Me.LOG_STEP_RadioButton.Name = "LOG_STEP_RadioButton"
        Me.LOG_STEP_RadioButton.Size = New System.Drawing.Size(183, 17)
        Me.LOG_STEP_RadioButton.TabIndex = 5
        Me.LOG_STEP_RadioButton.TabStop = True
        Me.LOG_STEP_RadioButton.Text = "log freqency range, with max hold"
        Me.LOG_STEP_RadioButton.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(264, 148)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(89, 21)
        Me.Button8.TabIndex = 0
        Me.Button8.Text = "vorschau  F Punkte"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'Induktor_Anzahl_F_Punkte_downSample_TextBox
        '
        Me.Induktor_Anzahl_F_Punkte_downSample_TextBox.Location = New System.Drawing.Point(235, 69)
        Me.Induktor_Anzahl_F_Punkte_downSample_TextBox.Name = "Induktor_Anzahl_F_Punkte_downSample_TextBox"
        Me.Induktor_Anzahl_F_Punkte_downSample_TextBox.Size = New System.Drawing.Size(45, 20)
        Me.Induktor_Anzahl_F_Punkte_downSample_TextBox.TabIndex = 1
        Me.Induktor_Anzahl_F_Punkte_downSample_TextBox.Text = "10"
        '
        'Panel17
        '
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel17.Location = New System.Drawing.Point(205, 59)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(2, 40)
        Me.Panel17.TabIndex = 67
        '
        'reduziere_Daten_max_hold_RadioButton
        '
        Me.reduziere_Daten_max_hold_RadioButton.AutoSize = True
        Me.reduziere_Daten_max_hold_RadioButton.Location = New System.Drawing.Point(11, 57)
        Me.reduziere_Daten_max_hold_RadioButton.Name = "reduziere_Daten_max_hold_RadioButton"
        Me.reduziere_Daten_max_hold_RadioButton.Size = New System.Drawing.Size(179, 17)
        Me.reduziere_Daten_max_hold_RadioButton.TabIndex = 4
        Me.reduziere_Daten_max_hold_RadioButton.Text = "lin freqency range, with max hold"
        Me.reduziere_Daten_max_hold_RadioButton.UseVisualStyleBackColor = True
        '
        'Panel21
        '
        Me.Panel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel21.Location = New System.Drawing.Point(205, 78)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(30, 2)
        Me.Panel21.TabIndex = 66
        '
        'Induktor_Resample_F_Start_TextBox
        '
        Me.Induktor_Resample_F_Start_TextBox.Location = New System.Drawing.Point(274, 115)
        Me.Induktor_Resample_F_Start_TextBox.Name = "Induktor_Resample_F_Start_TextBox"
        Me.Induktor_Resample_F_Start_TextBox.Size = New System.Drawing.Size(68, 20)
        Me.Induktor_Resample_F_Start_TextBox.TabIndex = 6
        Me.Induktor_Resample_F_Start_TextBox.Text = "0.001"
        Me.Induktor_Resample_F_Start_TextBox.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(32, 167)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(75, 13)
        Me.Label51.TabIndex = 64
        Me.Label51.Text = "Log frequency"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(233, 118)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(35, 13)
        Me.Label71.TabIndex = 7
        Me.Label71.Text = "f Start"
        Me.Label71.Visible = False
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(150, 168)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(32, 13)
        Me.Label81.TabIndex = 65
        Me.Label81.Text = "steps"
        '
        'Induktor_Resample_F_End_TextBox
        '
        Me.Induktor_Resample_F_End_TextBox.Location = New System.Drawing.Point(397, 115)
        Me.Induktor_Resample_F_End_TextBox.Name = "Induktor_Resample_F_End_TextBox"
        Me.Induktor_Resample_F_End_TextBox.Size = New System.Drawing.Size(68, 20)
        Me.Induktor_Resample_F_End_TextBox.TabIndex = 8
        Me.Induktor_Resample_F_End_TextBox.Text = "1000"
        Me.Induktor_Resample_F_End_TextBox.Visible = False
        '
        'Log_reduziere_in_Punkten_TextBox
        '
        Me.Log_reduziere_in_Punkten_TextBox.Location = New System.Drawing.Point(110, 164)
        Me.Log_reduziere_in_Punkten_TextBox.Name = "Log_reduziere_in_Punkten_TextBox"
        Me.Log_reduziere_in_Punkten_TextBox.Size = New System.Drawing.Size(36, 20)
        Me.Log_reduziere_in_Punkten_TextBox.TabIndex = 63
        Me.Log_reduziere_in_Punkten_TextBox.Text = "0"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(356, 118)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(32, 13)
        Me.Label73.TabIndex = 9
        Me.Label73.Text = "f End"
        Me.Label73.Visible = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(32, 141)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(71, 13)
        Me.Label83.TabIndex = 60
        Me.Label83.Text = "Lin frequency"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(359, 148)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(88, 22)
        Me.Button10.TabIndex = 10
        Me.Button10.Text = "speicher lib mit R L Werten"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'frequency_steps_Lin_Log_RadioButton
        '
        Me.frequency_steps_Lin_Log_RadioButton.AutoSize = True
        Me.frequency_steps_Lin_Log_RadioButton.Location = New System.Drawing.Point(11, 115)
        Me.frequency_steps_Lin_Log_RadioButton.Name = "frequency_steps_Lin_Log_RadioButton"
        Me.frequency_steps_Lin_Log_RadioButton.Size = New System.Drawing.Size(140, 17)
        Me.frequency_steps_Lin_Log_RadioButton.TabIndex = 61
        Me.frequency_steps_Lin_Log_RadioButton.Text = "frequency steps Lin/Log"
        Me.frequency_steps_Lin_Log_RadioButton.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(11, 30)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(111, 17)
        Me.RadioButton1.TabIndex = 11
        Me.RadioButton1.Text = "orginal data points"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(150, 142)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(32, 13)
        Me.Label84.TabIndex = 62
        Me.Label84.Text = "steps"
        '
        'Lin_reduziere_in_Punkten_TextBox
        '
        Me.Lin_reduziere_in_Punkten_TextBox.Location = New System.Drawing.Point(110, 138)
        Me.Lin_reduziere_in_Punkten_TextBox.Name = "Lin_reduziere_in_Punkten_TextBox"
        Me.Lin_reduziere_in_Punkten_TextBox.Size = New System.Drawing.Size(33, 20)
        Me.Lin_reduziere_in_Punkten_TextBox.TabIndex = 59
        Me.Lin_reduziere_in_Punkten_TextBox.Text = "0"
        '
        'Inductor_Label_info
        '
        Me.Inductor_Label_info.AutoSize = True
        Me.Inductor_Label_info.Location = New System.Drawing.Point(164, 31)
        Me.Inductor_Label_info.Name = "Inductor_Label_info"
        Me.Inductor_Label_info.Size = New System.Drawing.Size(55, 13)
        Me.Inductor_Label_info.TabIndex = 69
        Me.Inductor_Label_info.Text = "--- no data"
        '
        'Inductor_Label
        '
        Me.Inductor_Label.AutoSize = True
        Me.Inductor_Label.Location = New System.Drawing.Point(164, 14)
        Me.Inductor_Label.Name = "Inductor_Label"
        Me.Inductor_Label.Size = New System.Drawing.Size(121, 13)
        Me.Inductor_Label.TabIndex = 68
        Me.Inductor_Label.Text = "selected impedance is : "
        '
        'create_Spice_Modell_Button
        '
        Me.create_Spice_Modell_Button.BackColor = System.Drawing.Color.White
        Me.create_Spice_Modell_Button.BackgroundImage = CType(resources.GetObject("create_Spice_Modell_Button.BackgroundImage"), System.Drawing.Image)
        Me.create_Spice_Modell_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.create_Spice_Modell_Button.Location = New System.Drawing.Point(89, 14)
        Me.create_Spice_Modell_Button.Name = "create_Spice_Modell_Button"
        Me.create_Spice_Modell_Button.Size = New System.Drawing.Size(32, 32)
        Me.create_Spice_Modell_Button.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.create_Spice_Modell_Button, "create spice model")
        Me.create_Spice_Modell_Button.UseVisualStyleBackColor = False
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel14.Location = New System.Drawing.Point(8, 57)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(484, 2)
        Me.Panel14.TabIndex = 43
        '
        'preview_Frequency_Button
        '
        Me.preview_Frequency_Button.BackColor = System.Drawing.Color.White
        Me.preview_Frequency_Button.BackgroundImage = CType(resources.GetObject("preview_Frequency_Button.BackgroundImage"), System.Drawing.Image)
        Me.preview_Frequency_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.preview_Frequency_Button.Location = New System.Drawing.Point(36, 14)
        Me.preview_Frequency_Button.Name = "preview_Frequency_Button"
        Me.preview_Frequency_Button.Size = New System.Drawing.Size(32, 32)
        Me.preview_Frequency_Button.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.preview_Frequency_Button, "preview frequency points")
        Me.preview_Frequency_Button.UseVisualStyleBackColor = False
        '
        'Modell_Knoten_Eigenschaften_Panel
        '
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Array_Size)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label22)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label14)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label11)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label10)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Panel_Linien_Farbe)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.CbBox_Linien_Art)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.CbBox_Linien_Staerke)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Pfad_der_Linie)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Text_der_Linie)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label12)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label13)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Art_der_Linie)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Staerke_der_Linie)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label_Farbe_der_Linie)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label9)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label8)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Label7)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten)
        Me.Modell_Knoten_Eigenschaften_Panel.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften)
        Me.Modell_Knoten_Eigenschaften_Panel.Location = New System.Drawing.Point(324, 461)
        Me.Modell_Knoten_Eigenschaften_Panel.Name = "Modell_Knoten_Eigenschaften_Panel"
        Me.Modell_Knoten_Eigenschaften_Panel.Size = New System.Drawing.Size(65, 60)
        Me.Modell_Knoten_Eigenschaften_Panel.TabIndex = 5
        Me.Modell_Knoten_Eigenschaften_Panel.Visible = False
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
        Me.Lbl_Ausgewaehlter_Knoten.Size = New System.Drawing.Size(86, 13)
        Me.Lbl_Ausgewaehlter_Knoten.TabIndex = 2
        Me.Lbl_Ausgewaehlter_Knoten.Text = "properties for : ---"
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
        Me.SplitContainer3.Size = New System.Drawing.Size(978, 724)
        Me.SplitContainer3.SplitterDistance = 620
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Modelle_Kondensator_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_Dioden_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_E_Motor_Panel)
        Me.Panel3.Controls.Add(Me.Start_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_TransistorIGBT_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_TransistorMOSFET_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_Controller_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_IBIS_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_Induktivitaet_Panel)
        Me.Panel3.Controls.Add(Me.Modelle_Kondensator_TextBox12)
        Me.Panel3.Controls.Add(Me.Kondensator_Fit__TextBox_Daten_out)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(978, 620)
        Me.Panel3.TabIndex = 0
        '
        'Modelle_Kondensator_Panel
        '
        Me.Modelle_Kondensator_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Modelle_Kondensator_Panel.Controls.Add(Me.TabControl_Kondensator_Kurven)
        Me.Modelle_Kondensator_Panel.Controls.Add(Me.Modelle_Status_Panel6)
        Me.Modelle_Kondensator_Panel.Controls.Add(Me.ToolStrip2)
        Me.Modelle_Kondensator_Panel.Controls.Add(Me.Modelle_Kondensator_Button4)
        Me.Modelle_Kondensator_Panel.Controls.Add(Me.Modelle_Kondensator_TextBox11)
        Me.Modelle_Kondensator_Panel.Controls.Add(Me.Modelle_Kondensator_Button3)
        Me.Modelle_Kondensator_Panel.Location = New System.Drawing.Point(271, 44)
        Me.Modelle_Kondensator_Panel.Name = "Modelle_Kondensator_Panel"
        Me.Modelle_Kondensator_Panel.Size = New System.Drawing.Size(616, 520)
        Me.Modelle_Kondensator_Panel.TabIndex = 0
        Me.Modelle_Kondensator_Panel.Visible = False
        '
        'TabControl_Kondensator_Kurven
        '
        Me.TabControl_Kondensator_Kurven.Controls.Add(Me.TabPage_Wave_Form)
        Me.TabControl_Kondensator_Kurven.Location = New System.Drawing.Point(15, 35)
        Me.TabControl_Kondensator_Kurven.Name = "TabControl_Kondensator_Kurven"
        Me.TabControl_Kondensator_Kurven.SelectedIndex = 0
        Me.TabControl_Kondensator_Kurven.Size = New System.Drawing.Size(551, 527)
        Me.TabControl_Kondensator_Kurven.TabIndex = 78
        '
        'TabPage_Wave_Form
        '
        Me.TabPage_Wave_Form.Controls.Add(Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1)
        Me.TabPage_Wave_Form.Controls.Add(Me.PictureBox_Modelle_Legende_Kondensator)
        Me.TabPage_Wave_Form.Controls.Add(Me.Modelle_Kondensator_PictureBox1)
        Me.TabPage_Wave_Form.Controls.Add(Me.Modelle_Kondensator_GroupBox1)
        Me.TabPage_Wave_Form.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Wave_Form.Name = "TabPage_Wave_Form"
        Me.TabPage_Wave_Form.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Wave_Form.Size = New System.Drawing.Size(543, 501)
        Me.TabPage_Wave_Form.TabIndex = 0
        Me.TabPage_Wave_Form.Text = "Waveform's"
        Me.TabPage_Wave_Form.UseVisualStyleBackColor = True
        '
        'Modelle_Kondensator_copy_to_clipborad_PictureBox1
        '
        Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1.Location = New System.Drawing.Point(371, 294)
        Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1.Name = "Modelle_Kondensator_copy_to_clipborad_PictureBox1"
        Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1.Size = New System.Drawing.Size(63, 30)
        Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1.TabIndex = 75
        Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1.TabStop = False
        Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1.Visible = False
        '
        'PictureBox_Modelle_Legende_Kondensator
        '
        Me.PictureBox_Modelle_Legende_Kondensator.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_Modelle_Legende_Kondensator.Location = New System.Drawing.Point(100, 112)
        Me.PictureBox_Modelle_Legende_Kondensator.Name = "PictureBox_Modelle_Legende_Kondensator"
        Me.PictureBox_Modelle_Legende_Kondensator.Size = New System.Drawing.Size(73, 107)
        Me.PictureBox_Modelle_Legende_Kondensator.TabIndex = 68
        Me.PictureBox_Modelle_Legende_Kondensator.TabStop = False
        '
        'Modelle_Kondensator_PictureBox1
        '
        Me.Modelle_Kondensator_PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Modelle_Kondensator_PictureBox1.Location = New System.Drawing.Point(24, 26)
        Me.Modelle_Kondensator_PictureBox1.Name = "Modelle_Kondensator_PictureBox1"
        Me.Modelle_Kondensator_PictureBox1.Size = New System.Drawing.Size(265, 281)
        Me.Modelle_Kondensator_PictureBox1.TabIndex = 67
        Me.Modelle_Kondensator_PictureBox1.TabStop = False
        '
        'Modelle_Kondensator_GroupBox1
        '
        Me.Modelle_Kondensator_GroupBox1.Controls.Add(Me.GroupBox1)
        Me.Modelle_Kondensator_GroupBox1.Controls.Add(Me.Modelle_Kondensator_GroupBox2)
        Me.Modelle_Kondensator_GroupBox1.Location = New System.Drawing.Point(316, 35)
        Me.Modelle_Kondensator_GroupBox1.Name = "Modelle_Kondensator_GroupBox1"
        Me.Modelle_Kondensator_GroupBox1.Size = New System.Drawing.Size(157, 248)
        Me.Modelle_Kondensator_GroupBox1.TabIndex = 66
        Me.Modelle_Kondensator_GroupBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Modelle_Kondensator_U_max_TextBox4)
        Me.GroupBox1.Controls.Add(Me.Modelle_Kondensator_Label4)
        Me.GroupBox1.Controls.Add(Me.Modelle_Kondensator_U_min_TextBox5)
        Me.GroupBox1.Controls.Add(Me.Modelle_Kondensator_Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 100)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "U[V]"
        '
        'Modelle_Kondensator_U_max_TextBox4
        '
        Me.Modelle_Kondensator_U_max_TextBox4.Location = New System.Drawing.Point(26, 70)
        Me.Modelle_Kondensator_U_max_TextBox4.Name = "Modelle_Kondensator_U_max_TextBox4"
        Me.Modelle_Kondensator_U_max_TextBox4.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Kondensator_U_max_TextBox4.TabIndex = 52
        Me.Modelle_Kondensator_U_max_TextBox4.Text = "100"
        '
        'Modelle_Kondensator_Label4
        '
        Me.Modelle_Kondensator_Label4.AutoSize = True
        Me.Modelle_Kondensator_Label4.Location = New System.Drawing.Point(23, 54)
        Me.Modelle_Kondensator_Label4.Name = "Modelle_Kondensator_Label4"
        Me.Modelle_Kondensator_Label4.Size = New System.Drawing.Size(26, 13)
        Me.Modelle_Kondensator_Label4.TabIndex = 53
        Me.Modelle_Kondensator_Label4.Text = "max"
        '
        'Modelle_Kondensator_U_min_TextBox5
        '
        Me.Modelle_Kondensator_U_min_TextBox5.Location = New System.Drawing.Point(26, 32)
        Me.Modelle_Kondensator_U_min_TextBox5.Name = "Modelle_Kondensator_U_min_TextBox5"
        Me.Modelle_Kondensator_U_min_TextBox5.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Kondensator_U_min_TextBox5.TabIndex = 54
        Me.Modelle_Kondensator_U_min_TextBox5.Text = "-100"
        '
        'Modelle_Kondensator_Label5
        '
        Me.Modelle_Kondensator_Label5.AutoSize = True
        Me.Modelle_Kondensator_Label5.Location = New System.Drawing.Point(23, 16)
        Me.Modelle_Kondensator_Label5.Name = "Modelle_Kondensator_Label5"
        Me.Modelle_Kondensator_Label5.Size = New System.Drawing.Size(23, 13)
        Me.Modelle_Kondensator_Label5.TabIndex = 55
        Me.Modelle_Kondensator_Label5.Text = "min"
        '
        'Modelle_Kondensator_GroupBox2
        '
        Me.Modelle_Kondensator_GroupBox2.Controls.Add(Me.Modelle_Kondensator_C_min_TextBox10)
        Me.Modelle_Kondensator_GroupBox2.Controls.Add(Me.Modelle_Kondensator_C_max_TextBox9)
        Me.Modelle_Kondensator_GroupBox2.Controls.Add(Me.Modelle_Kondensator_Label10)
        Me.Modelle_Kondensator_GroupBox2.Controls.Add(Me.Modelle_Kondensator_Label9)
        Me.Modelle_Kondensator_GroupBox2.Location = New System.Drawing.Point(21, 26)
        Me.Modelle_Kondensator_GroupBox2.Name = "Modelle_Kondensator_GroupBox2"
        Me.Modelle_Kondensator_GroupBox2.Size = New System.Drawing.Size(131, 100)
        Me.Modelle_Kondensator_GroupBox2.TabIndex = 0
        Me.Modelle_Kondensator_GroupBox2.TabStop = False
        Me.Modelle_Kondensator_GroupBox2.Text = "C[F]"
        '
        'Modelle_Kondensator_C_min_TextBox10
        '
        Me.Modelle_Kondensator_C_min_TextBox10.Location = New System.Drawing.Point(26, 29)
        Me.Modelle_Kondensator_C_min_TextBox10.Name = "Modelle_Kondensator_C_min_TextBox10"
        Me.Modelle_Kondensator_C_min_TextBox10.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Kondensator_C_min_TextBox10.TabIndex = 58
    End Sub

End Class
