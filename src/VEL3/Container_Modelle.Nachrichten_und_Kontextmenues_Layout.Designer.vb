Partial Class Container_Modelle
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Verwenden Sie nicht den Code-Editor zum Bearbeiten.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_Modelle))
        Me.Panel_for_PictureBoxen.BackColor = System.Drawing.Color.White
        Me.Panel_for_PictureBoxen.Controls.Add(Me.Panel_Geometrie_Kerne)
        Me.Panel_for_PictureBoxen.Controls.Add(Me.PictureBox_Phase_Impedanz_Inductor)
        Me.Panel_for_PictureBoxen.Controls.Add(Me.PictureBox_Mag_Impedanz_Inductor)
        Me.Panel_for_PictureBoxen.Location = New System.Drawing.Point(11, 7)
        Me.Panel_for_PictureBoxen.Name = "Panel_for_PictureBoxen"
        Me.Panel_for_PictureBoxen.Size = New System.Drawing.Size(479, 365)
        Me.Panel_for_PictureBoxen.TabIndex = 2
        '
        'Panel_Geometrie_Kerne
        '
        Me.Panel_Geometrie_Kerne.BackColor = System.Drawing.Color.White
        Me.Panel_Geometrie_Kerne.Controls.Add(Me.Vorschau_Impedanz_mit_Geometrie_Button)
        Me.Panel_Geometrie_Kerne.Location = New System.Drawing.Point(18, 123)
        Me.Panel_Geometrie_Kerne.Name = "Panel_Geometrie_Kerne"
        Me.Panel_Geometrie_Kerne.Size = New System.Drawing.Size(444, 221)
        Me.Panel_Geometrie_Kerne.TabIndex = 3
        Me.Panel_Geometrie_Kerne.Visible = False
        '
        'Vorschau_Impedanz_mit_Geometrie_Button
        '
        Me.Vorschau_Impedanz_mit_Geometrie_Button.Location = New System.Drawing.Point(11, 165)
        Me.Vorschau_Impedanz_mit_Geometrie_Button.Name = "Vorschau_Impedanz_mit_Geometrie_Button"
        Me.Vorschau_Impedanz_mit_Geometrie_Button.Size = New System.Drawing.Size(32, 32)
        Me.Vorschau_Impedanz_mit_Geometrie_Button.TabIndex = 11
        Me.Vorschau_Impedanz_mit_Geometrie_Button.Text = "update impedance"
        Me.Vorschau_Impedanz_mit_Geometrie_Button.UseVisualStyleBackColor = True
        Me.Vorschau_Impedanz_mit_Geometrie_Button.Visible = False
        '
        'PictureBox_Phase_Impedanz_Inductor
        '
        Me.PictureBox_Phase_Impedanz_Inductor.BackColor = System.Drawing.Color.White
        Me.PictureBox_Phase_Impedanz_Inductor.Location = New System.Drawing.Point(6, 41)
        Me.PictureBox_Phase_Impedanz_Inductor.Name = "PictureBox_Phase_Impedanz_Inductor"
        Me.PictureBox_Phase_Impedanz_Inductor.Size = New System.Drawing.Size(34, 38)
        Me.PictureBox_Phase_Impedanz_Inductor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_Phase_Impedanz_Inductor.TabIndex = 2
        Me.PictureBox_Phase_Impedanz_Inductor.TabStop = False
        '
        'PictureBox_Mag_Impedanz_Inductor
        '
        Me.PictureBox_Mag_Impedanz_Inductor.BackColor = System.Drawing.Color.White
        Me.PictureBox_Mag_Impedanz_Inductor.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox_Mag_Impedanz_Inductor.Name = "PictureBox_Mag_Impedanz_Inductor"
        Me.PictureBox_Mag_Impedanz_Inductor.Size = New System.Drawing.Size(34, 33)
        Me.PictureBox_Mag_Impedanz_Inductor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_Mag_Impedanz_Inductor.TabIndex = 0
        Me.PictureBox_Mag_Impedanz_Inductor.TabStop = False
        '
        'TabPage_Wave_Form_Induktivitaet_L_von_Strom
        '
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Controls.Add(Me.Inductor_current_saturation_Baustelle_Panel)
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1)
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Controls.Add(Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom)
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1)
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Name = "TabPage_Wave_Form_Induktivitaet_L_von_Strom"
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Size = New System.Drawing.Size(699, 390)
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.TabIndex = 1
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.Text = "current saturation- Model"
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.UseVisualStyleBackColor = True
        '
        'Inductor_current_saturation_Baustelle_Panel
        '
        Me.Inductor_current_saturation_Baustelle_Panel.Controls.Add(Me.PictureBox2)
        Me.Inductor_current_saturation_Baustelle_Panel.Location = New System.Drawing.Point(499, 95)
        Me.Inductor_current_saturation_Baustelle_Panel.Name = "Inductor_current_saturation_Baustelle_Panel"
        Me.Inductor_current_saturation_Baustelle_Panel.Size = New System.Drawing.Size(200, 200)
        Me.Inductor_current_saturation_Baustelle_Panel.TabIndex = 86
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(18, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Modelle_Induktivitaet_L_von_Strom_GroupBox1
        '
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.Location = New System.Drawing.Point(314, 23)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.Name = "Modelle_Induktivitaet_L_von_Strom_GroupBox1"
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.Size = New System.Drawing.Size(157, 248)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.TabIndex = 73
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.TabStop = False
        '
        'Modelle_Induktivitaet_L_von_Strom_GroupBox3
        '
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Controls.Add(Me.Label55)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Controls.Add(Me.Label56)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Location = New System.Drawing.Point(21, 129)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Name = "Modelle_Induktivitaet_L_von_Strom_GroupBox3"
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Size = New System.Drawing.Size(131, 100)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.TabIndex = 1
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.TabStop = False
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.Text = "IA]"
        '
        'Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4
        '
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Location = New System.Drawing.Point(26, 70)
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Name = "Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4"
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.TabIndex = 52
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = "100"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(23, 54)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(26, 13)
        Me.Label55.TabIndex = 53
        Me.Label55.Text = "max"
        '
        'Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5
        '
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Location = New System.Drawing.Point(26, 32)
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Name = "Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5"
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.TabIndex = 54
        Me.Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text = "0"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(23, 16)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(23, 13)
        Me.Label56.TabIndex = 55
        Me.Label56.Text = "min"
        '
        'Modelle_Induktivitaet_L_von_Strom_GroupBox2
        '
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Controls.Add(Me.Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Controls.Add(Me.Label57)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Controls.Add(Me.Label58)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Location = New System.Drawing.Point(21, 26)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Name = "Modelle_Induktivitaet_L_von_Strom_GroupBox2"
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Size = New System.Drawing.Size(131, 100)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.TabIndex = 0
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.TabStop = False
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.Text = "L[H]"
        '
        'Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10
        '
        Me.Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Location = New System.Drawing.Point(26, 29)
        Me.Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Name = "Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10"
        Me.Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.TabIndex = 58
        Me.Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = "1e-6"
        '
        'Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9
        '
        Me.Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Location = New System.Drawing.Point(26, 68)
        Me.Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Name = "Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9"
        Me.Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.TabIndex = 56
        Me.Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = "100e-6"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(25, 52)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(26, 13)
        Me.Label57.TabIndex = 57
        Me.Label57.Text = "max"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(23, 16)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(23, 13)
        Me.Label58.TabIndex = 59
        Me.Label58.Text = "min"
        '
        'PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom
        '
        Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Location = New System.Drawing.Point(108, 117)
        Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Name = "PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom"
        Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Size = New System.Drawing.Size(73, 107)
        Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.TabIndex = 72
        Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.TabStop = False
        '
        'Modelle_Induktivitaet_L_von_Strom_PictureBox1
        '
        Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1.Location = New System.Drawing.Point(17, 41)
        Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1.Name = "Modelle_Induktivitaet_L_von_Strom_PictureBox1"
        Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1.Size = New System.Drawing.Size(243, 254)
        Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1.TabIndex = 71
        Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1.TabStop = False
        '
        'TabPage_Spice_Model_Induktivitaet
        '
        Me.TabPage_Spice_Model_Induktivitaet.Controls.Add(Me.Inductor_combine_Model__Baustelle_Panel)
        Me.TabPage_Spice_Model_Induktivitaet.Controls.Add(Me.Button3)
        Me.TabPage_Spice_Model_Induktivitaet.Controls.Add(Me.Button5)
        Me.TabPage_Spice_Model_Induktivitaet.Controls.Add(Me.Panel7)
        Me.TabPage_Spice_Model_Induktivitaet.Controls.Add(Me.ComboBox2)
        Me.TabPage_Spice_Model_Induktivitaet.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Spice_Model_Induktivitaet.Name = "TabPage_Spice_Model_Induktivitaet"
        Me.TabPage_Spice_Model_Induktivitaet.Size = New System.Drawing.Size(699, 390)
        Me.TabPage_Spice_Model_Induktivitaet.TabIndex = 2
        Me.TabPage_Spice_Model_Induktivitaet.Text = "combine- Model"
        Me.TabPage_Spice_Model_Induktivitaet.UseVisualStyleBackColor = True
        '
        'Inductor_combine_Model__Baustelle_Panel
        '
        Me.Inductor_combine_Model__Baustelle_Panel.Controls.Add(Me.PictureBox1)
        Me.Inductor_combine_Model__Baustelle_Panel.Location = New System.Drawing.Point(50, 109)
        Me.Inductor_combine_Model__Baustelle_Panel.Name = "Inductor_combine_Model__Baustelle_Panel"
        Me.Inductor_combine_Model__Baustelle_Panel.Size = New System.Drawing.Size(200, 200)
        Me.Inductor_combine_Model__Baustelle_Panel.TabIndex = 85
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(18, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Location = New System.Drawing.Point(272, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 32)
        Me.Button3.TabIndex = 84
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.Location = New System.Drawing.Point(226, 10)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(32, 32)
        Me.Button5.TabIndex = 82
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel7.Location = New System.Drawing.Point(19, 48)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(644, 2)
        Me.Panel7.TabIndex = 83
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"current vs time model", "inductance vs current"})
        Me.ComboBox2.Location = New System.Drawing.Point(19, 17)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox2.TabIndex = 81
        Me.ComboBox2.Text = "current vs time model"
        '
        'Modelle_Kondensator_TextBox12
        '
        Me.Modelle_Kondensator_TextBox12.Location = New System.Drawing.Point(51, 3)
        Me.Modelle_Kondensator_TextBox12.Multiline = True
        Me.Modelle_Kondensator_TextBox12.Name = "Modelle_Kondensator_TextBox12"
        Me.Modelle_Kondensator_TextBox12.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Modelle_Kondensator_TextBox12.Size = New System.Drawing.Size(50, 29)
        Me.Modelle_Kondensator_TextBox12.TabIndex = 62
        Me.Modelle_Kondensator_TextBox12.Visible = False
        '
        'Kondensator_Fit__TextBox_Daten_out
        '
        Me.Kondensator_Fit__TextBox_Daten_out.Location = New System.Drawing.Point(0, 3)
        Me.Kondensator_Fit__TextBox_Daten_out.Multiline = True
        Me.Kondensator_Fit__TextBox_Daten_out.Name = "Kondensator_Fit__TextBox_Daten_out"
        Me.Kondensator_Fit__TextBox_Daten_out.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Kondensator_Fit__TextBox_Daten_out.Size = New System.Drawing.Size(44, 29)
        Me.Kondensator_Fit__TextBox_Daten_out.TabIndex = 70
        Me.Kondensator_Fit__TextBox_Daten_out.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Nachrichten_Panel_Modelle_links)
        Me.Panel4.Controls.Add(Me.Nachrichten_Panel_Modelle_rechts)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(978, 101)
        Me.Panel4.TabIndex = 0
        '
        'Nachrichten_Panel_Modelle_links
        '
        Me.Nachrichten_Panel_Modelle_links.BackColor = System.Drawing.Color.White
        Me.Nachrichten_Panel_Modelle_links.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nachrichten_Panel_Modelle_links.Controls.Add(Me.Nachrichten_ListView_tmp)
        Me.Nachrichten_Panel_Modelle_links.Controls.Add(Me.Modelle__TextBox_Status)
        Me.Nachrichten_Panel_Modelle_links.Controls.Add(Me.ProgressBar_IBIS_Modelle_Status)
        Me.Nachrichten_Panel_Modelle_links.Controls.Add(Me.ProgressBar_Modelle_Status)
        Me.Nachrichten_Panel_Modelle_links.Controls.Add(Me.Label_IBIS_Modelle_Status)
        Me.Nachrichten_Panel_Modelle_links.Controls.Add(Me.Label_Modelle_Status)
        Me.Nachrichten_Panel_Modelle_links.Location = New System.Drawing.Point(34, 24)
        Me.Nachrichten_Panel_Modelle_links.Name = "Nachrichten_Panel_Modelle_links"
        Me.Nachrichten_Panel_Modelle_links.Size = New System.Drawing.Size(400, 130)
        Me.Nachrichten_Panel_Modelle_links.TabIndex = 16
        '
        'Nachrichten_ListView_tmp
        '
        Me.Nachrichten_ListView_tmp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Nachrichten_ListView_tmp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Nachrichten_ListView_tmp.HideSelection = False
        Me.Nachrichten_ListView_tmp.Location = New System.Drawing.Point(0, 71)
        Me.Nachrichten_ListView_tmp.Name = "Nachrichten_ListView_tmp"
        Me.Nachrichten_ListView_tmp.Size = New System.Drawing.Size(398, 57)
        Me.Nachrichten_ListView_tmp.TabIndex = 5
        Me.Nachrichten_ListView_tmp.UseCompatibleStateImageBehavior = False
        Me.Nachrichten_ListView_tmp.Visible = False
        '
        'Modelle__TextBox_Status
        '
        Me.Modelle__TextBox_Status.Location = New System.Drawing.Point(189, 22)
        Me.Modelle__TextBox_Status.Multiline = True
        Me.Modelle__TextBox_Status.Name = "Modelle__TextBox_Status"
        Me.Modelle__TextBox_Status.Size = New System.Drawing.Size(160, 86)
        Me.Modelle__TextBox_Status.TabIndex = 4
        Me.Modelle__TextBox_Status.Visible = False
        '
        'ProgressBar_IBIS_Modelle_Status
        '
        Me.ProgressBar_IBIS_Modelle_Status.Location = New System.Drawing.Point(33, 70)
        Me.ProgressBar_IBIS_Modelle_Status.Name = "ProgressBar_IBIS_Modelle_Status"
        Me.ProgressBar_IBIS_Modelle_Status.Size = New System.Drawing.Size(86, 10)
        Me.ProgressBar_IBIS_Modelle_Status.TabIndex = 3
        '
        'ProgressBar_Modelle_Status
        '
        Me.ProgressBar_Modelle_Status.Location = New System.Drawing.Point(33, 33)
        Me.ProgressBar_Modelle_Status.Name = "ProgressBar_Modelle_Status"
        Me.ProgressBar_Modelle_Status.Size = New System.Drawing.Size(88, 10)
        Me.ProgressBar_Modelle_Status.TabIndex = 2
        Me.ProgressBar_Modelle_Status.Visible = False
        '
        'Label_IBIS_Modelle_Status
        '
        Me.Label_IBIS_Modelle_Status.AutoSize = True
        Me.Label_IBIS_Modelle_Status.Location = New System.Drawing.Point(32, 54)
        Me.Label_IBIS_Modelle_Status.Name = "Label_IBIS_Modelle_Status"
        Me.Label_IBIS_Modelle_Status.Size = New System.Drawing.Size(45, 13)
        Me.Label_IBIS_Modelle_Status.TabIndex = 1
        Me.Label_IBIS_Modelle_Status.Text = "Label65"
        '
        'Label_Modelle_Status
        '
        Me.Label_Modelle_Status.AutoSize = True
        Me.Label_Modelle_Status.Location = New System.Drawing.Point(30, 17)
        Me.Label_Modelle_Status.Name = "Label_Modelle_Status"
        Me.Label_Modelle_Status.Size = New System.Drawing.Size(45, 13)
        Me.Label_Modelle_Status.TabIndex = 0
        Me.Label_Modelle_Status.Text = "Label65"
        Me.Label_Modelle_Status.Visible = False
        '
        'Nachrichten_Panel_Modelle_rechts
        '
        Me.Nachrichten_Panel_Modelle_rechts.BackColor = System.Drawing.Color.White
        Me.Nachrichten_Panel_Modelle_rechts.Controls.Add(Me.Nachrichten_ListView_Modelle)
        Me.Nachrichten_Panel_Modelle_rechts.Controls.Add(Me.Nachrichten_ToolStrip)
        Me.Nachrichten_Panel_Modelle_rechts.Location = New System.Drawing.Point(500, 23)
        Me.Nachrichten_Panel_Modelle_rechts.Name = "Nachrichten_Panel_Modelle_rechts"
        Me.Nachrichten_Panel_Modelle_rechts.Size = New System.Drawing.Size(470, 120)
        Me.Nachrichten_Panel_Modelle_rechts.TabIndex = 15
        '
        'Nachrichten_ListView_Modelle
        '
        Me.Nachrichten_ListView_Modelle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Nachrichten_ListView_Modelle.HideSelection = False
        Me.Nachrichten_ListView_Modelle.Location = New System.Drawing.Point(0, 25)
        Me.Nachrichten_ListView_Modelle.Name = "Nachrichten_ListView_Modelle"
        Me.Nachrichten_ListView_Modelle.Size = New System.Drawing.Size(470, 95)
        Me.Nachrichten_ListView_Modelle.TabIndex = 7
        Me.Nachrichten_ListView_Modelle.UseCompatibleStateImageBehavior = False
        '
        'Nachrichten_ToolStrip
        '
        Me.Nachrichten_ToolStrip.ImageScalingSize = New System.Drawing.Size(10, 12)
        Me.Nachrichten_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2})
        Me.Nachrichten_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.Nachrichten_ToolStrip.Name = "Nachrichten_ToolStrip"
        Me.Nachrichten_ToolStrip.Size = New System.Drawing.Size(470, 25)
        Me.Nachrichten_ToolStrip.TabIndex = 6
        Me.Nachrichten_ToolStrip.Text = "ToolStrip3"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Nachrichten_clear"
        Me.ToolStripButton2.ToolTipText = "clear entries"
        '
        'Kondensator_Modelle_ContextMenuStrip1
        '
        Me.Kondensator_Modelle_ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteXyDataFromClipboardToolStripMenuItem, Me.OpenXyDataFilleToolStripMenuItem, Me.ShowXyDataToolStripMenuItem, Me.ToolStripSeparator1, Me.LTSpiceTestbenchToolStripMenuItem, Me.ToolStripSeparator5, Me.ToolStripMenuItem8, Me.ToolStripSeparator30, Me.DeleteToolStripMenuItem})
        Me.Kondensator_Modelle_ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.Kondensator_Modelle_ContextMenuStrip1.Size = New System.Drawing.Size(231, 154)
        '
        'PasteXyDataFromClipboardToolStripMenuItem
        '
        Me.PasteXyDataFromClipboardToolStripMenuItem.Name = "PasteXyDataFromClipboardToolStripMenuItem"
        Me.PasteXyDataFromClipboardToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PasteXyDataFromClipboardToolStripMenuItem.Text = "paste x/y data from clipboard"
        '
        'OpenXyDataFilleToolStripMenuItem
        '
        Me.OpenXyDataFilleToolStripMenuItem.Name = "OpenXyDataFilleToolStripMenuItem"
        Me.OpenXyDataFilleToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.OpenXyDataFilleToolStripMenuItem.Text = "open x/y data fille"
        '
        'ShowXyDataToolStripMenuItem
        '
        Me.ShowXyDataToolStripMenuItem.Name = "ShowXyDataToolStripMenuItem"
        Me.ShowXyDataToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ShowXyDataToolStripMenuItem.Text = "show x/y data"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(227, 6)
        '
        'LTSpiceTestbenchToolStripMenuItem
        '
        Me.LTSpiceTestbenchToolStripMenuItem.Name = "LTSpiceTestbenchToolStripMenuItem"
        Me.LTSpiceTestbenchToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.LTSpiceTestbenchToolStripMenuItem.Text = "calculate spice model"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(227, 6)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(230, 22)
        Me.ToolStripMenuItem8.Text = "save spice model"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(227, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.DeleteToolStripMenuItem.Text = "delete data"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Container_Modelle_rechts_click_picture_Box_ContextMenuStrip
        '
        Me.Container_Modelle_rechts_click_picture_Box_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPointsToolStripMenuItem, Me.ToolStripSeparator6, Me.autoscale_x_y_ToolStripMenuItem, Me.autoscale_x_ToolStripMenuItem, Me.autoscale_y_ToolStripMenuItem, Me.ToolStripSeparator7, Me.marker_ToolStripMenuItem, Me.delete_all_marker_ToolStripMenuItem, Me.ToolStripSeparator8, Me.CopyToClipboardToolStripMenuItem})
        Me.Container_Modelle_rechts_click_picture_Box_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_Modelle_rechts_click_picture_Box_ContextMenuStrip.Size = New System.Drawing.Size(168, 176)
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
        Me.ToolStripSeparator7.Visible = False
        '
        'marker_ToolStripMenuItem
        '
        Me.marker_ToolStripMenuItem.Name = "marker_ToolStripMenuItem"
        Me.marker_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.marker_ToolStripMenuItem.Text = "cursor on"
        Me.marker_ToolStripMenuItem.Visible = False
        '
        'delete_all_marker_ToolStripMenuItem
        '
        Me.delete_all_marker_ToolStripMenuItem.Name = "delete_all_marker_ToolStripMenuItem"
        Me.delete_all_marker_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.delete_all_marker_ToolStripMenuItem.Text = "delete all marker"
        Me.delete_all_marker_ToolStripMenuItem.Visible = False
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
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'Modelle_IBIS_rechts_ContextMenuStrip
        '
        Me.Modelle_IBIS_rechts_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenIBISFileToolStripMenuItem, Me.SaveIBISAsToolStripMenuItem, Me.ToolStripSeparator13, Me.DeleteSelectedPinToolStripMenuItem, Me.DeleteUnSelectedPinToolStripMenuItem, Me.ToolStripSeparator12, Me.DeleteSelectedModelToolStripMenuItem, Me.DeleteUnSelectedModelToolStripMenuItem, Me.ToolStripSeparator14, Me.DeleteSelectedModelAndAssiToolStripMenuItem, Me.DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem})
        Me.Modelle_IBIS_rechts_ContextMenuStrip.Name = "Modelle_IBIS_rechts_ContextMenuStrip"
        Me.Modelle_IBIS_rechts_ContextMenuStrip.Size = New System.Drawing.Size(309, 198)
        '
        'OpenIBISFileToolStripMenuItem
        '
        Me.OpenIBISFileToolStripMenuItem.Name = "OpenIBISFileToolStripMenuItem"
        Me.OpenIBISFileToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.OpenIBISFileToolStripMenuItem.Text = "open IBIS file"
        '
        'SaveIBISAsToolStripMenuItem
        '
        Me.SaveIBISAsToolStripMenuItem.Name = "SaveIBISAsToolStripMenuItem"
        Me.SaveIBISAsToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.SaveIBISAsToolStripMenuItem.Text = "save IBIS as..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(305, 6)
        '
        'DeleteSelectedPinToolStripMenuItem
        '
        Me.DeleteSelectedPinToolStripMenuItem.Name = "DeleteSelectedPinToolStripMenuItem"
        Me.DeleteSelectedPinToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.DeleteSelectedPinToolStripMenuItem.Text = "delete selected pin"
        '
        'DeleteUnSelectedPinToolStripMenuItem
        '
        Me.DeleteUnSelectedPinToolStripMenuItem.Name = "DeleteUnSelectedPinToolStripMenuItem"
        Me.DeleteUnSelectedPinToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.DeleteUnSelectedPinToolStripMenuItem.Text = "delete un- selected pin"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(305, 6)
        '
        'DeleteSelectedModelToolStripMenuItem
        '
        Me.DeleteSelectedModelToolStripMenuItem.Name = "DeleteSelectedModelToolStripMenuItem"
        Me.DeleteSelectedModelToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.DeleteSelectedModelToolStripMenuItem.Text = "delete selected model"
        '
        'DeleteUnSelectedModelToolStripMenuItem
        '
        Me.DeleteUnSelectedModelToolStripMenuItem.Name = "DeleteUnSelectedModelToolStripMenuItem"
        Me.DeleteUnSelectedModelToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.DeleteUnSelectedModelToolStripMenuItem.Text = "delete un- selected model"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(305, 6)
        '
        'DeleteSelectedModelAndAssiToolStripMenuItem
        '
        Me.DeleteSelectedModelAndAssiToolStripMenuItem.Name = "DeleteSelectedModelAndAssiToolStripMenuItem"
        Me.DeleteSelectedModelAndAssiToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.DeleteSelectedModelAndAssiToolStripMenuItem.Text = "delete selected model and assigned pins"
        '
        'DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem
        '
        Me.DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem.Name = "DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem"
        Me.DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.DeleteUnSelectedModelAndAssignedPinsToolStripMenuItem.Text = "delete un- selected model and assigned pins"
        '
        'Container_Modelle_Strom_von_Zeit_rechts_click_picture_Box_ContextMenuStrip
        '
        Me.Container_Modelle_Strom_von_Zeit_rechts_click_picture_Box_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPoints_Strom_von_Zeit_ToolStripMenuItem, Me.ToolStripSeparator33, Me.autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem, Me.autoscale_x_Strom_von_Zeit_ToolStripMenuItem, Me.autoscale_y_Strom_von_Zeit_ToolStripMenuItem, Me.ToolStripSeparator34, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripSeparator35, Me.CopyToClipboard_Strom_von_Zeit_ToolStripMenuItem})
        Me.Container_Modelle_Strom_von_Zeit_rechts_click_picture_Box_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_Modelle_Strom_von_Zeit_rechts_click_picture_Box_ContextMenuStrip.Size = New System.Drawing.Size(168, 176)
        '
        'ShowDataPoints_Strom_von_Zeit_ToolStripMenuItem
        '
        Me.ShowDataPoints_Strom_von_Zeit_ToolStripMenuItem.Name = "ShowDataPoints_Strom_von_Zeit_ToolStripMenuItem"
        Me.ShowDataPoints_Strom_von_Zeit_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ShowDataPoints_Strom_von_Zeit_ToolStripMenuItem.Text = "data points on"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(164, 6)
        '
        'autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem
        '
        Me.autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem.Name = "autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem"
        Me.autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem.Text = "auto scale x,y"
        '
        'autoscale_x_Strom_von_Zeit_ToolStripMenuItem
        '
        Me.autoscale_x_Strom_von_Zeit_ToolStripMenuItem.Name = "autoscale_x_Strom_von_Zeit_ToolStripMenuItem"
        Me.autoscale_x_Strom_von_Zeit_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_Strom_von_Zeit_ToolStripMenuItem.Text = "auto scale x"
        '
        'autoscale_y_Strom_von_Zeit_ToolStripMenuItem
        '
        Me.autoscale_y_Strom_von_Zeit_ToolStripMenuItem.Name = "autoscale_y_Strom_von_Zeit_ToolStripMenuItem"
        Me.autoscale_y_Strom_von_Zeit_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_y_Strom_von_Zeit_ToolStripMenuItem.Text = "auto scale y"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(164, 6)
        Me.ToolStripSeparator34.Visible = False
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Enabled = False
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem5.Text = "cursor on"
        Me.ToolStripMenuItem5.Visible = False
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Enabled = False
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem6.Text = "delete all marker"
        Me.ToolStripMenuItem6.Visible = False
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(164, 6)
        '
        'CopyToClipboard_Strom_von_Zeit_ToolStripMenuItem
        '
        Me.CopyToClipboard_Strom_von_Zeit_ToolStripMenuItem.Name = "CopyToClipboard_Strom_von_Zeit_ToolStripMenuItem"
        Me.CopyToClipboard_Strom_von_Zeit_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CopyToClipboard_Strom_von_Zeit_ToolStripMenuItem.Text = "copy to clipboard"
        '
        'Container_Modelle_L_von_Strom_rechts_click_picture_Box_ContextMenuStrip
        '
        Me.Container_Modelle_L_von_Strom_rechts_click_picture_Box_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPoints_L_von_Strom_ToolStripMenuItem, Me.ToolStripSeparator36, Me.autoscale_x_y_L_von_Strom_ToolStripMenuItem, Me.autoscale_x_L_von_Strom_ToolStripMenuItem, Me.autoscale_y_L_von_Strom_ToolStripMenuItem, Me.ToolStripSeparator37, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripSeparator38, Me.CopyToClipboard_L_von_Strom_ToolStripMenuItem})
        Me.Container_Modelle_L_von_Strom_rechts_click_picture_Box_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_Modelle_L_von_Strom_rechts_click_picture_Box_ContextMenuStrip.Size = New System.Drawing.Size(168, 176)
        '
        'ShowDataPoints_L_von_Strom_ToolStripMenuItem
        '
        Me.ShowDataPoints_L_von_Strom_ToolStripMenuItem.Name = "ShowDataPoints_L_von_Strom_ToolStripMenuItem"
        Me.ShowDataPoints_L_von_Strom_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ShowDataPoints_L_von_Strom_ToolStripMenuItem.Text = "data points on"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(164, 6)
        '
        'autoscale_x_y_L_von_Strom_ToolStripMenuItem
        '
        Me.autoscale_x_y_L_von_Strom_ToolStripMenuItem.Name = "autoscale_x_y_L_von_Strom_ToolStripMenuItem"
        Me.autoscale_x_y_L_von_Strom_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_y_L_von_Strom_ToolStripMenuItem.Text = "auto scale x,y"
        '
        'autoscale_x_L_von_Strom_ToolStripMenuItem
        '
        Me.autoscale_x_L_von_Strom_ToolStripMenuItem.Name = "autoscale_x_L_von_Strom_ToolStripMenuItem"
        Me.autoscale_x_L_von_Strom_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_L_von_Strom_ToolStripMenuItem.Text = "auto scale x"
        '
        'autoscale_y_L_von_Strom_ToolStripMenuItem
        '
        Me.autoscale_y_L_von_Strom_ToolStripMenuItem.Name = "autoscale_y_L_von_Strom_ToolStripMenuItem"
        Me.autoscale_y_L_von_Strom_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_y_L_von_Strom_ToolStripMenuItem.Text = "auto scale y"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(164, 6)
        Me.ToolStripSeparator37.Visible = False
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Enabled = False
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem12.Text = "cursor on"
        Me.ToolStripMenuItem12.Visible = False
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Enabled = False
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem13.Text = "delete all marker"
        Me.ToolStripMenuItem13.Visible = False
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(164, 6)
        '
        'CopyToClipboard_L_von_Strom_ToolStripMenuItem
        '
        Me.CopyToClipboard_L_von_Strom_ToolStripMenuItem.Name = "CopyToClipboard_L_von_Strom_ToolStripMenuItem"
        Me.CopyToClipboard_L_von_Strom_ToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CopyToClipboard_L_von_Strom_ToolStripMenuItem.Text = "copy to clipboard"
        '
        'Induktivitaet_Modelle_ContextMenuStrip1
        '
        Me.Induktivitaet_Modelle_ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripSeparator39, Me.ToolStripMenuItem4, Me.ToolStripSeparator40, Me.ToolStripMenuItem7})
        Me.Induktivitaet_Modelle_ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.Induktivitaet_Modelle_ContextMenuStrip1.Size = New System.Drawing.Size(231, 126)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(230, 22)
        Me.ToolStripMenuItem1.Text = "paste x/y data from clipboard"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(230, 22)
        Me.ToolStripMenuItem2.Text = "open x/y data fille"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(230, 22)
        Me.ToolStripMenuItem3.Text = "show x/y data"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(227, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(230, 22)
        Me.ToolStripMenuItem4.Text = "delete"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(227, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(230, 22)
        Me.ToolStripMenuItem7.Text = "LT- Spice Testbench"
        '
        'Container_Induktiviaet_rechts_click_picture_Box_Mue_Daten_ContextMenuStrip
        '
        Me.Container_Induktiviaet_rechts_click_picture_Box_Mue_Daten_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten, Me.ToolStripSeparator41, Me.autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten, Me.autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten, Me.autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten, Me.ToolStripSeparator42, Me.marker_ToolStripMenuItem_Induktor_Mue_Daten, Me.delete_all_marker_ToolStripMenuItem_Induktor_Mue_Daten, Me.ToolStripSeparator43, Me.CopyToClipboardToolStripMenuItem_Induktor_Mue_Daten})
        Me.Container_Induktiviaet_rechts_click_picture_Box_Mue_Daten_ContextMenuStrip.Name = "Container_3D_click_picture_Box_ContextMenuStrip"
        Me.Container_Induktiviaet_rechts_click_picture_Box_Mue_Daten_ContextMenuStrip.Size = New System.Drawing.Size(168, 176)
        '
        'ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten
        '
        Me.ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Name = "ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten"
        Me.ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Size = New System.Drawing.Size(167, 22)
        Me.ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Text = "data points on"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(164, 6)
        '
        'autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten
        '
        Me.autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten.Name = "autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten"
        Me.autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten.Text = "auto scale x,y"
        '
        'autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten
        '
        Me.autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten.Name = "autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten"
        Me.autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten.Text = "auto scale x"
        '
        'autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten
        '
        Me.autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten.Name = "autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten"
        Me.autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten.Size = New System.Drawing.Size(167, 22)
        Me.autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten.Text = "auto scale y"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(164, 6)
        '
        'marker_ToolStripMenuItem_Induktor_Mue_Daten
        '
        Me.marker_ToolStripMenuItem_Induktor_Mue_Daten.Enabled = False
        Me.marker_ToolStripMenuItem_Induktor_Mue_Daten.Name = "marker_ToolStripMenuItem_Induktor_Mue_Daten"
        Me.marker_ToolStripMenuItem_Induktor_Mue_Daten.Size = New System.Drawing.Size(167, 22)
        Me.marker_ToolStripMenuItem_Induktor_Mue_Daten.Text = "cursor on"
        '
        'delete_all_marker_ToolStripMenuItem_Induktor_Mue_Daten
        '
        Me.delete_all_marker_ToolStripMenuItem_Induktor_Mue_Daten.Enabled = False
        Me.delete_all_marker_ToolStripMenuItem_Induktor_Mue_Daten.Name = "delete_all_marker_ToolStripMenuItem_Induktor_Mue_Daten"
        Me.delete_all_marker_ToolStripMenuItem_Induktor_Mue_Daten.Size = New System.Drawing.Size(167, 22)
        Me.delete_all_marker_ToolStripMenuItem_Induktor_Mue_Daten.Text = "delete all marker"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(164, 6)
        '
        'CopyToClipboardToolStripMenuItem_Induktor_Mue_Daten
        '
        Me.CopyToClipboardToolStripMenuItem_Induktor_Mue_Daten.Enabled = False
        Me.CopyToClipboardToolStripMenuItem_Induktor_Mue_Daten.Name = "CopyToClipboardToolStripMenuItem_Induktor_Mue_Daten"
        Me.CopyToClipboardToolStripMenuItem_Induktor_Mue_Daten.Size = New System.Drawing.Size(167, 22)
        Me.CopyToClipboardToolStripMenuItem_Induktor_Mue_Daten.Text = "copy to clipboard"
        '
        'Induktor_ContextMenuStrip
        '
        Me.Induktor_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem, Me.ToolStripSeparator44, Me.Induktor_create_spice_model_ToolStripMenuItem, Me.ToolStripSeparator45, Me.Induktor_Save_SpiceModel_ToolStripMenuItem, Me.ToolStripSeparator46, Me.Induktor_Delete_Data_ToolStripMenuItem})
        Me.Induktor_ContextMenuStrip.Name = "Induktor_ContextMenuStrip"
        Me.Induktor_ContextMenuStrip.Size = New System.Drawing.Size(256, 110)
        '
        'Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem
        '
        Me.Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem.Name = "Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem"
        Me.Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem.Text = "save analytical impedance to *.z1p"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(252, 6)
        '
        'Induktor_create_spice_model_ToolStripMenuItem
        '
        Me.Induktor_create_spice_model_ToolStripMenuItem.Name = "Induktor_create_spice_model_ToolStripMenuItem"
        Me.Induktor_create_spice_model_ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.Induktor_create_spice_model_ToolStripMenuItem.Text = "calculate spice model"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(252, 6)
        '
        'Induktor_Save_SpiceModel_ToolStripMenuItem
        '
        Me.Induktor_Save_SpiceModel_ToolStripMenuItem.Name = "Induktor_Save_SpiceModel_ToolStripMenuItem"
        Me.Induktor_Save_SpiceModel_ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.Induktor_Save_SpiceModel_ToolStripMenuItem.Text = "save spice model"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(252, 6)
        '
        'Induktor_Delete_Data_ToolStripMenuItem
        '
        Me.Induktor_Delete_Data_ToolStripMenuItem.Name = "Induktor_Delete_Data_ToolStripMenuItem"
        Me.Induktor_Delete_Data_ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.Induktor_Delete_Data_ToolStripMenuItem.Text = "delete data"
        '
        'Container_Modelle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1370, 749)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Container_Modelle"
        Me.Text = "Modelle"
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
        Me.Kondensator_Panel.ResumeLayout(False)
        Me.Kondensator_Panel.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.ResumeLayout(False)
        Me.Modelle_Kondensator_Ausgabe_format_GroupBox2.PerformLayout()
        Me.Modelle_Kondensator_Panel5.ResumeLayout(False)
        Me.Modelle_Kondensator_Panel5.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Inductor_Geometrie_Daten_Panel.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Inductor_Panel.ResumeLayout(False)
        Me.Inductor_Panel.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Modell_Knoten_Eigenschaften_Panel.ResumeLayout(False)
        Me.Modell_Knoten_Eigenschaften_Panel.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Modelle_Kondensator_Panel.ResumeLayout(False)
        Me.Modelle_Kondensator_Panel.PerformLayout()
        Me.TabControl_Kondensator_Kurven.ResumeLayout(False)
        Me.TabPage_Wave_Form.ResumeLayout(False)
        CType(Me.Modelle_Kondensator_copy_to_clipborad_PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Modelle_Legende_Kondensator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Modelle_Kondensator_PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Modelle_Kondensator_GroupBox1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Modelle_Kondensator_GroupBox2.ResumeLayout(False)
        Me.Modelle_Kondensator_GroupBox2.PerformLayout()
        Me.Modelle_Status_Panel6.ResumeLayout(False)
        Me.Modelle_Status_Panel6.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Modelle_Dioden_Panel.ResumeLayout(False)
        Me.Modelle_Dioden_Panel.PerformLayout()
        Me.TabControl_Dioden_Kurven.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Modelle_Dioden_Baustelle_Panel.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.Modelle_E_Motor_Panel.ResumeLayout(False)
        Me.Modelle_E_Motor_Panel.PerformLayout()
        Me.TabControl_E_Motor_Kurven.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.Modelle_E_Motor_Baustelle_Panel.ResumeLayout(False)
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.Start_Panel.ResumeLayout(False)
        Me.Start_Panel.PerformLayout()
        Me.Modelle_TransistorIGBT_Panel.ResumeLayout(False)
        Me.Modelle_TransistorIGBT_Panel.PerformLayout()
        Me.Modelle_TransistorIGBT_Baustelle_Panel.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_TransistorIGBT_Kurven.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.ToolStrip8.ResumeLayout(False)
        Me.ToolStrip8.PerformLayout()
        Me.Modelle_TransistorMOSFET_Panel.ResumeLayout(False)
        Me.Modelle_TransistorMOSFET_Panel.PerformLayout()
        Me.TabControl_TransistorMOSFET_Kurven.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.Modelle_TransistorMOSFET_Baustelle_Panel.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.Modelle_Controller_Panel.ResumeLayout(False)
        Me.Modelle_Controller_Panel.PerformLayout()
        Me.TabControl_TransistorBipolar_Kurven.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.Modelle_TransistorBipolar_Baustelle_Panel.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.Modelle_IBIS_Panel.ResumeLayout(False)
        Me.Modelle_IBIS_Panel.PerformLayout()
        Me.Panel_IBIS_Kurven.ResumeLayout(False)
        Me.TabControl_IBIS_Kurven.ResumeLayout(False)
        Me.TabPage_Model_Info.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage_Power_Clamp.ResumeLayout(False)
        CType(Me.PictureBox_Power_Clamp_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Power_Clamp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_GND_Clamp.ResumeLayout(False)
        CType(Me.PictureBox_GND_Clamp_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_GND_Clamp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Pullup.ResumeLayout(False)
        CType(Me.PictureBox_Pullup_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Pullup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Pulldown.ResumeLayout(False)
        CType(Me.PictureBox_Pulldown_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Pulldown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rising_Waveform.ResumeLayout(False)
        Me.TabPage_Rising_Waveform.PerformLayout()
        CType(Me.PictureBox_Rising_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Rising, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Falling_Waveform.ResumeLayout(False)
        Me.TabPage_Falling_Waveform.PerformLayout()
        CType(Me.PictureBox_Falling_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Falling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Mixed_Waveform.ResumeLayout(False)
        Me.TabPage_Mixed_Waveform.PerformLayout()
        CType(Me.PictureBox_Mixed_Wave_Legende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Mixed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_SpiceModel.ResumeLayout(False)
        Me.TabPage_SpiceModel.PerformLayout()
        CType(Me.PictureBox_IBIS_2_Spice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_IBIS_Pin_Info.ResumeLayout(False)
        Me.Panel_IBIS_Pin_Info.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip_IBIS_Modelle.ResumeLayout(False)
        Me.ToolStrip_IBIS_Modelle.PerformLayout()
        Me.Modelle_Induktivitaet_Panel.ResumeLayout(False)
        Me.Modelle_Induktivitaet_Panel.PerformLayout()
        Me.Inductor_Core_Feerit_ToolStrip.ResumeLayout(False)
        Me.Inductor_Core_Feerit_ToolStrip.PerformLayout()
        Me.TabControl_Induktivitaet_Kurven.ResumeLayout(False)
        Me.TabPage_Spice_Model_from_permeability.ResumeLayout(False)
        Me.Panel_for_Settings.ResumeLayout(False)
        Me.GroupBox_Impedanz_Inductor_Phase.ResumeLayout(False)
        Me.GroupBox_Impedanz_Inductor_Phase.PerformLayout()
        Me.GroupBox_Impedanz_Inductor_Frequenz.ResumeLayout(False)
        Me.GroupBox_Impedanz_Inductor_Frequenz.PerformLayout()
        Me.GroupBox_Impedanz_Inductor_Mag.ResumeLayout(False)
        Me.GroupBox_Impedanz_Inductor_Mag.PerformLayout()
        Me.Panel_for_PictureBoxen.ResumeLayout(False)
        Me.Panel_Geometrie_Kerne.ResumeLayout(False)
        CType(Me.PictureBox_Phase_Impedanz_Inductor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Mag_Impedanz_Inductor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom.ResumeLayout(False)
        Me.Inductor_current_saturation_Baustelle_Panel.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox1.ResumeLayout(False)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.ResumeLayout(False)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox3.PerformLayout()
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.ResumeLayout(False)
        Me.Modelle_Induktivitaet_L_von_Strom_GroupBox2.PerformLayout()
        CType(Me.PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Modelle_Induktivitaet_L_von_Strom_PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Spice_Model_Induktivitaet.ResumeLayout(False)
        Me.Inductor_combine_Model__Baustelle_Panel.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Nachrichten_Panel_Modelle_links.ResumeLayout(False)
        Me.Nachrichten_Panel_Modelle_links.PerformLayout()
        Me.Nachrichten_Panel_Modelle_rechts.ResumeLayout(False)
        Me.Nachrichten_Panel_Modelle_rechts.PerformLayout()
        Me.Nachrichten_ToolStrip.ResumeLayout(False)
        Me.Nachrichten_ToolStrip.PerformLayout()
        Me.Kondensator_Modelle_ContextMenuStrip1.ResumeLayout(False)
        Me.Container_Modelle_rechts_click_picture_Box_ContextMenuStrip.ResumeLayout(False)
        Me.Modelle_IBIS_rechts_ContextMenuStrip.ResumeLayout(False)
        Me.Container_Modelle_Strom_von_Zeit_rechts_click_picture_Box_ContextMenuStrip.ResumeLayout(False)
        Me.Container_Modelle_L_von_Strom_rechts_click_picture_Box_ContextMenuStrip.ResumeLayout(False)
        Me.Induktivitaet_Modelle_ContextMenuStrip1.ResumeLayout(False)
        Me.Container_Induktiviaet_rechts_click_picture_Box_Mue_Daten_ContextMenuStrip.ResumeLayout(False)
        Me.Induktor_ContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
