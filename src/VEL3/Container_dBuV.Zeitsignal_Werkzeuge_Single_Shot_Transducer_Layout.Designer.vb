Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_dBuV))
        Me.GroupBox_eigenschaften_Signal.TabStop = False
        Me.re_sample_Label_frequency_max.AutoSize = True
        Me.re_sample_Label_frequency_max.Location = New System.Drawing.Point(22, 54)
        Me.re_sample_Label_frequency_max.Name = "re_sample_Label_frequency_max"
        Me.re_sample_Label_frequency_max.Size = New System.Drawing.Size(94, 13)
        Me.re_sample_Label_frequency_max.TabIndex = 2
        Me.re_sample_Label_frequency_max.Text = "frequency max : ---"
        '
        're_sample_Label_time_step_min
        '
        Me.re_sample_Label_time_step_min.AutoSize = True
        Me.re_sample_Label_time_step_min.Location = New System.Drawing.Point(22, 34)
        Me.re_sample_Label_time_step_min.Name = "re_sample_Label_time_step_min"
        Me.re_sample_Label_time_step_min.Size = New System.Drawing.Size(86, 13)
        Me.re_sample_Label_time_step_min.TabIndex = 0
        Me.re_sample_Label_time_step_min.Text = "time step min.: ---"
        '
        're_sample_Label3
        '
        Me.re_sample_Label3.AutoSize = True
        Me.re_sample_Label3.Location = New System.Drawing.Point(22, 14)
        Me.re_sample_Label3.Name = "re_sample_Label3"
        Me.re_sample_Label3.Size = New System.Drawing.Size(72, 13)
        Me.re_sample_Label3.TabIndex = 5
        Me.re_sample_Label3.Text = "array size : ----"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(173, 262)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(21, 13)
        Me.Label78.TabIndex = 35
        Me.Label78.Text = "pts"
        '
        're_sample_RadioButton1
        '
        Me.re_sample_RadioButton1.AutoSize = True
        Me.re_sample_RadioButton1.Checked = True
        Me.re_sample_RadioButton1.Location = New System.Drawing.Point(41, 169)
        Me.re_sample_RadioButton1.Name = "re_sample_RadioButton1"
        Me.re_sample_RadioButton1.Size = New System.Drawing.Size(189, 17)
        Me.re_sample_RadioButton1.TabIndex = 29
        Me.re_sample_RadioButton1.TabStop = True
        Me.re_sample_RadioButton1.Text = "sample points aus Frequenz ende :"
        Me.re_sample_RadioButton1.UseVisualStyleBackColor = True
        '
        're_sample_TextBox_eingabe_in_punkte
        '
        Me.re_sample_TextBox_eingabe_in_punkte.Location = New System.Drawing.Point(90, 259)
        Me.re_sample_TextBox_eingabe_in_punkte.Name = "re_sample_TextBox_eingabe_in_punkte"
        Me.re_sample_TextBox_eingabe_in_punkte.Size = New System.Drawing.Size(77, 20)
        Me.re_sample_TextBox_eingabe_in_punkte.TabIndex = 34
        Me.re_sample_TextBox_eingabe_in_punkte.Text = "500000"
        Me.re_sample_TextBox_eingabe_in_punkte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        're_sample_RadioButton2
        '
        Me.re_sample_RadioButton2.AutoSize = True
        Me.re_sample_RadioButton2.Location = New System.Drawing.Point(41, 236)
        Me.re_sample_RadioButton2.Name = "re_sample_RadioButton2"
        Me.re_sample_RadioButton2.Size = New System.Drawing.Size(108, 17)
        Me.re_sample_RadioButton2.TabIndex = 30
        Me.re_sample_RadioButton2.Text = "sample points fix :"
        Me.re_sample_RadioButton2.UseVisualStyleBackColor = True
        '
        're_sample_Label4
        '
        Me.re_sample_Label4.AutoSize = True
        Me.re_sample_Label4.Location = New System.Drawing.Point(226, 202)
        Me.re_sample_Label4.Name = "re_sample_Label4"
        Me.re_sample_Label4.Size = New System.Drawing.Size(62, 13)
        Me.re_sample_Label4.TabIndex = 33
        Me.re_sample_Label4.Text = "=> --- points"
        '
        're_sample_TextBox_eingabe_in_MHz
        '
        Me.re_sample_TextBox_eingabe_in_MHz.Location = New System.Drawing.Point(90, 199)
        Me.re_sample_TextBox_eingabe_in_MHz.Name = "re_sample_TextBox_eingabe_in_MHz"
        Me.re_sample_TextBox_eingabe_in_MHz.Size = New System.Drawing.Size(77, 20)
        Me.re_sample_TextBox_eingabe_in_MHz.TabIndex = 31
        Me.re_sample_TextBox_eingabe_in_MHz.Text = "1"
        Me.re_sample_TextBox_eingabe_in_MHz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(173, 202)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(35, 13)
        Me.Label80.TabIndex = 32
        Me.Label80.Text = "[MHz]"
        '
        'filter_Zeit_Daten_Panel5
        '
        Me.filter_Zeit_Daten_Panel5.BackColor = System.Drawing.Color.Red
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Panel10)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_Button1)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Panel5)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label68)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_RadioButton1)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label69)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_RadioButton5)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_RadioButton4)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_RadioButton2)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_TextBox5)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label75)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Panel7)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_TextBox2)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_RadioButton3)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_TextBox1)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label71)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_TextBox4)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_CheckBox1)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label74)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label73)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.filter_Signal_TextBox3)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label72)
        Me.filter_Zeit_Daten_Panel5.Controls.Add(Me.Label70)
        Me.filter_Zeit_Daten_Panel5.Location = New System.Drawing.Point(11, 152)
        Me.filter_Zeit_Daten_Panel5.Name = "filter_Zeit_Daten_Panel5"
        Me.filter_Zeit_Daten_Panel5.Size = New System.Drawing.Size(139, 100)
        Me.filter_Zeit_Daten_Panel5.TabIndex = 13
        Me.filter_Zeit_Daten_Panel5.Visible = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel10.Location = New System.Drawing.Point(10, 55)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(484, 2)
        Me.Panel10.TabIndex = 38
        '
        'filter_Signal_Button1
        '
        Me.filter_Signal_Button1.BackgroundImage = CType(resources.GetObject("filter_Signal_Button1.BackgroundImage"), System.Drawing.Image)
        Me.filter_Signal_Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.filter_Signal_Button1.Location = New System.Drawing.Point(38, 12)
        Me.filter_Signal_Button1.Name = "filter_Signal_Button1"
        Me.filter_Signal_Button1.Size = New System.Drawing.Size(32, 32)
        Me.filter_Signal_Button1.TabIndex = 22
        Me.filter_Signal_Button1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel5.Location = New System.Drawing.Point(10, 261)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(300, 1)
        Me.Panel5.TabIndex = 28
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(56, 360)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(124, 13)
        Me.Label68.TabIndex = 23
        Me.Label68.Text = "gain @ frequency for cut"
        Me.Label68.Visible = False
        '
        'filter_Signal_RadioButton1
        '
        Me.filter_Signal_RadioButton1.AutoSize = True
        Me.filter_Signal_RadioButton1.Checked = True
        Me.filter_Signal_RadioButton1.Location = New System.Drawing.Point(36, 70)
        Me.filter_Signal_RadioButton1.Name = "filter_Signal_RadioButton1"
        Me.filter_Signal_RadioButton1.Size = New System.Drawing.Size(139, 17)
        Me.filter_Signal_RadioButton1.TabIndex = 23
        Me.filter_Signal_RadioButton1.TabStop = True
        Me.filter_Signal_RadioButton1.Text = "reduce noise from signal"
        Me.filter_Signal_RadioButton1.UseVisualStyleBackColor = True
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(271, 326)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(40, 13)
        Me.Label69.TabIndex = 12
        Me.Label69.Text = "[MHz]"
        '
        'filter_Signal_RadioButton5
        '
        Me.filter_Signal_RadioButton5.AutoSize = True
        Me.filter_Signal_RadioButton5.Location = New System.Drawing.Point(178, 169)
        Me.filter_Signal_RadioButton5.Name = "filter_Signal_RadioButton5"
        Me.filter_Signal_RadioButton5.Size = New System.Drawing.Size(127, 17)
        Me.filter_Signal_RadioButton5.TabIndex = 26
        Me.filter_Signal_RadioButton5.TabStop = True
        Me.filter_Signal_RadioButton5.Text = "low pass filter 2. order"
        Me.filter_Signal_RadioButton5.UseVisualStyleBackColor = True
        '
        'filter_Signal_RadioButton4
        '
        Me.filter_Signal_RadioButton4.AutoSize = True
        Me.filter_Signal_RadioButton4.Location = New System.Drawing.Point(178, 293)
        Me.filter_Signal_RadioButton4.Name = "filter_Signal_RadioButton4"
        Me.filter_Signal_RadioButton4.Size = New System.Drawing.Size(131, 17)
        Me.filter_Signal_RadioButton4.TabIndex = 30
        Me.filter_Signal_RadioButton4.TabStop = True
        Me.filter_Signal_RadioButton4.Text = "high pass filter 2. order"
        Me.filter_Signal_RadioButton4.UseVisualStyleBackColor = True
        '
        'filter_Signal_RadioButton2
        '
        Me.filter_Signal_RadioButton2.AutoSize = True
        Me.filter_Signal_RadioButton2.Location = New System.Drawing.Point(36, 169)
        Me.filter_Signal_RadioButton2.Name = "filter_Signal_RadioButton2"
        Me.filter_Signal_RadioButton2.Size = New System.Drawing.Size(127, 17)
        Me.filter_Signal_RadioButton2.TabIndex = 24
        Me.filter_Signal_RadioButton2.Text = "low pass filter 1. order"
        Me.filter_Signal_RadioButton2.UseVisualStyleBackColor = True
        '
        'filter_Signal_TextBox5
        '
        Me.filter_Signal_TextBox5.Location = New System.Drawing.Point(186, 357)
        Me.filter_Signal_TextBox5.Name = "filter_Signal_TextBox5"
        Me.filter_Signal_TextBox5.Size = New System.Drawing.Size(79, 20)
        Me.filter_Signal_TextBox5.TabIndex = 22
        Me.filter_Signal_TextBox5.Text = "1"
        Me.filter_Signal_TextBox5.Visible = False
        Me.filter_Signal_TextBox5.WordWrap = False
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(271, 96)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(23, 13)
        Me.Label75.TabIndex = 4
        Me.Label75.Text = "[V]"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel7.Location = New System.Drawing.Point(10, 140)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(300, 1)
        Me.Panel7.TabIndex = 27
        '
        'filter_Signal_TextBox2
        '
        Me.filter_Signal_TextBox2.Location = New System.Drawing.Point(186, 202)
        Me.filter_Signal_TextBox2.Name = "filter_Signal_TextBox2"
        Me.filter_Signal_TextBox2.Size = New System.Drawing.Size(79, 20)
        Me.filter_Signal_TextBox2.TabIndex = 7
        Me.filter_Signal_TextBox2.Text = "10"
        Me.filter_Signal_TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'filter_Signal_RadioButton3
        '
        Me.filter_Signal_RadioButton3.AutoSize = True
        Me.filter_Signal_RadioButton3.Location = New System.Drawing.Point(36, 293)
        Me.filter_Signal_RadioButton3.Name = "filter_Signal_RadioButton3"
        Me.filter_Signal_RadioButton3.Size = New System.Drawing.Size(131, 17)
        Me.filter_Signal_RadioButton3.TabIndex = 25
        Me.filter_Signal_RadioButton3.Text = "high pass filter 1. order"
        Me.filter_Signal_RadioButton3.UseVisualStyleBackColor = True
        '
        'filter_Signal_TextBox1
        '
        Me.filter_Signal_TextBox1.Location = New System.Drawing.Point(186, 93)
        Me.filter_Signal_TextBox1.Name = "filter_Signal_TextBox1"
        Me.filter_Signal_TextBox1.Size = New System.Drawing.Size(79, 20)
        Me.filter_Signal_TextBox1.TabIndex = 1
        Me.filter_Signal_TextBox1.Text = "0.1"
        Me.filter_Signal_TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(56, 233)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(124, 13)
        Me.Label71.TabIndex = 21
        Me.Label71.Text = "gain @ frequency for cut"
        Me.Label71.Visible = False
        '
        'filter_Signal_TextBox4
        '
        Me.filter_Signal_TextBox4.Location = New System.Drawing.Point(186, 230)
        Me.filter_Signal_TextBox4.Name = "filter_Signal_TextBox4"
        Me.filter_Signal_TextBox4.Size = New System.Drawing.Size(79, 20)
        Me.filter_Signal_TextBox4.TabIndex = 17
        Me.filter_Signal_TextBox4.Text = "1"
        Me.filter_Signal_TextBox4.Visible = False
        Me.filter_Signal_TextBox4.WordWrap = False
        '
        'filter_Signal_CheckBox1
        '
        Me.filter_Signal_CheckBox1.AutoSize = True
        Me.filter_Signal_CheckBox1.Checked = True
        Me.filter_Signal_CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.filter_Signal_CheckBox1.Location = New System.Drawing.Point(182, 119)
        Me.filter_Signal_CheckBox1.Name = "filter_Signal_CheckBox1"
        Me.filter_Signal_CheckBox1.Size = New System.Drawing.Size(83, 17)
        Me.filter_Signal_CheckBox1.TabIndex = 2
        Me.filter_Signal_CheckBox1.Text = "reduce data"
        Me.filter_Signal_CheckBox1.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(56, 100)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(116, 13)
        Me.Label74.TabIndex = 3
        Me.Label74.Text = "Vpp for noise tolerance"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(271, 205)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(40, 13)
        Me.Label73.TabIndex = 9
        Me.Label73.Text = "[MHz]"
        '
        'filter_Signal_TextBox3
        '
        Me.filter_Signal_TextBox3.Location = New System.Drawing.Point(186, 323)
        Me.filter_Signal_TextBox3.Name = "filter_Signal_TextBox3"
        Me.filter_Signal_TextBox3.Size = New System.Drawing.Size(79, 20)
        Me.filter_Signal_TextBox3.TabIndex = 10
        Me.filter_Signal_TextBox3.Text = "0.1"
        Me.filter_Signal_TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(57, 205)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(87, 13)
        Me.Label72.TabIndex = 8
        Me.Label72.Text = "frequency for cut"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(56, 330)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(87, 13)
        Me.Label70.TabIndex = 11
        Me.Label70.Text = "frequency for cut"
        '
        'rauschen_hinzu_Zeit_Signal_Panel5
        '
        Me.rauschen_hinzu_Zeit_Signal_Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.GroupBox20)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label88)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label87)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Panel9)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.add_noise_erstelle_Button1)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.RadioButton_rauschen_davor)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.RadioButton_rauschen_hinten_ran)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.add_noise_Upeak_TextBox1)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label59)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label67)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label60)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label66)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label61)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.add_noise_Tend_TextBox4)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label65)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label62)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label64)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.Label63)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Controls.Add(Me.add_noise_Uoffset_TextBox2)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Location = New System.Drawing.Point(283, 14)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Name = "rauschen_hinzu_Zeit_Signal_Panel5"
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Size = New System.Drawing.Size(315, 356)
        Me.rauschen_hinzu_Zeit_Signal_Panel5.TabIndex = 12
        Me.rauschen_hinzu_Zeit_Signal_Panel5.Visible = False
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.RadioButton_rauschen_2Punkte_CheckBox4)
        Me.GroupBox20.Location = New System.Drawing.Point(15, 252)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(264, 79)
        Me.GroupBox20.TabIndex = 41
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "special"
        '
        'RadioButton_rauschen_2Punkte_CheckBox4
        '
        Me.RadioButton_rauschen_2Punkte_CheckBox4.AutoSize = True
        Me.RadioButton_rauschen_2Punkte_CheckBox4.Location = New System.Drawing.Point(10, 24)
        Me.RadioButton_rauschen_2Punkte_CheckBox4.Name = "RadioButton_rauschen_2Punkte_CheckBox4"
        Me.RadioButton_rauschen_2Punkte_CheckBox4.Size = New System.Drawing.Size(174, 17)
        Me.RadioButton_rauschen_2Punkte_CheckBox4.TabIndex = 0
        Me.RadioButton_rauschen_2Punkte_CheckBox4.Text = "insert tstart / tend for noise only"
        Me.RadioButton_rauschen_2Punkte_CheckBox4.UseVisualStyleBackColor = True
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(178, 130)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(117, 13)
        Me.Label88.TabIndex = 40
        Me.Label88.Text = "determine automatically"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(178, 114)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(117, 13)
        Me.Label87.TabIndex = 39
        Me.Label87.Text = "if U offset is empty then"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel9.Location = New System.Drawing.Point(10, 55)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(484, 2)
        Me.Panel9.TabIndex = 38
        '
        'add_noise_erstelle_Button1
        '
        Me.add_noise_erstelle_Button1.BackColor = System.Drawing.Color.White
        Me.add_noise_erstelle_Button1.BackgroundImage = CType(resources.GetObject("add_noise_erstelle_Button1.BackgroundImage"), System.Drawing.Image)
        Me.add_noise_erstelle_Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.add_noise_erstelle_Button1.Location = New System.Drawing.Point(38, 12)
        Me.add_noise_erstelle_Button1.Name = "add_noise_erstelle_Button1"
        Me.add_noise_erstelle_Button1.Size = New System.Drawing.Size(32, 32)
        Me.add_noise_erstelle_Button1.TabIndex = 24
        Me.add_noise_erstelle_Button1.UseVisualStyleBackColor = False
        '
        'RadioButton_rauschen_davor
        '
        Me.RadioButton_rauschen_davor.AutoSize = True
        Me.RadioButton_rauschen_davor.Checked = True
        Me.RadioButton_rauschen_davor.Location = New System.Drawing.Point(26, 186)
        Me.RadioButton_rauschen_davor.Name = "RadioButton_rauschen_davor"
        Me.RadioButton_rauschen_davor.Size = New System.Drawing.Size(129, 17)
        Me.RadioButton_rauschen_davor.TabIndex = 32
        Me.RadioButton_rauschen_davor.TabStop = True
        Me.RadioButton_rauschen_davor.Text = "noise befor time signal"
        Me.RadioButton_rauschen_davor.UseVisualStyleBackColor = True
        '
        'RadioButton_rauschen_hinten_ran
        '
        Me.RadioButton_rauschen_hinten_ran.AutoSize = True
        Me.RadioButton_rauschen_hinten_ran.Location = New System.Drawing.Point(26, 211)
        Me.RadioButton_rauschen_hinten_ran.Name = "RadioButton_rauschen_hinten_ran"
        Me.RadioButton_rauschen_hinten_ran.Size = New System.Drawing.Size(126, 17)
        Me.RadioButton_rauschen_hinten_ran.TabIndex = 31
        Me.RadioButton_rauschen_hinten_ran.Text = "noise after time signal"
        Me.RadioButton_rauschen_hinten_ran.UseVisualStyleBackColor = True
        '
        'add_noise_Upeak_TextBox1
        '
        Me.add_noise_Upeak_TextBox1.Location = New System.Drawing.Point(101, 80)
        Me.add_noise_Upeak_TextBox1.Name = "add_noise_Upeak_TextBox1"
        Me.add_noise_Upeak_TextBox1.Size = New System.Drawing.Size(50, 20)
        Me.add_noise_Upeak_TextBox1.TabIndex = 17
        Me.add_noise_Upeak_TextBox1.Text = "1e-3"
        Me.add_noise_Upeak_TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(151, 153)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(21, 13)
        Me.Label59.TabIndex = 30
        Me.Label59.Text = "[s]"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(20, 84)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(15, 13)
        Me.Label67.TabIndex = 18
        Me.Label67.Text = "U"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(151, 120)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(23, 13)
        Me.Label60.TabIndex = 29
        Me.Label60.Text = "[V]"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(33, 87)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(59, 13)
        Me.Label66.TabIndex = 19
        Me.Label66.Text = "noise peak"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(152, 83)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(23, 13)
        Me.Label61.TabIndex = 28
        Me.Label61.Text = "[V]"
        '
        'add_noise_Tend_TextBox4
        '
        Me.add_noise_Tend_TextBox4.Location = New System.Drawing.Point(101, 150)
        Me.add_noise_Tend_TextBox4.Name = "add_noise_Tend_TextBox4"
        Me.add_noise_Tend_TextBox4.Size = New System.Drawing.Size(50, 20)
        Me.add_noise_Tend_TextBox4.TabIndex = 27
        Me.add_noise_Tend_TextBox4.Text = "1u"
        Me.add_noise_Tend_TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(19, 120)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(15, 13)
        Me.Label65.TabIndex = 21
        Me.Label65.Text = "U"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(30, 157)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(32, 13)
        Me.Label62.TabIndex = 26
        Me.Label62.Text = "noise"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(31, 122)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(33, 13)
        Me.Label64.TabIndex = 22
        Me.Label64.Text = "offset"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(21, 154)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(14, 13)
        Me.Label63.TabIndex = 25
        Me.Label63.Text = "T"
        '
        'add_noise_Uoffset_TextBox2
        '
        Me.add_noise_Uoffset_TextBox2.Location = New System.Drawing.Point(101, 115)
        Me.add_noise_Uoffset_TextBox2.Name = "add_noise_Uoffset_TextBox2"
        Me.add_noise_Uoffset_TextBox2.Size = New System.Drawing.Size(50, 20)
        Me.add_noise_Uoffset_TextBox2.TabIndex = 23
        Me.add_noise_Uoffset_TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'schneide_Zeit_Signal_Panel5
        '
        Me.schneide_Zeit_Signal_Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.Panel6)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.Label57)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.schneide_Zeit_Signal_ende_Zeit_TextBox3)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.Panel13)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.Label55)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.Beschneide_Zeit_Signal_Button1)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.Label56)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.Label58)
        Me.schneide_Zeit_Signal_Panel5.Controls.Add(Me.schneide_Zeit_Signal_start_Zeit_TextBox3)
        Me.schneide_Zeit_Signal_Panel5.Location = New System.Drawing.Point(604, 128)
        Me.schneide_Zeit_Signal_Panel5.Name = "schneide_Zeit_Signal_Panel5"
        Me.schneide_Zeit_Signal_Panel5.Size = New System.Drawing.Size(88, 36)
        Me.schneide_Zeit_Signal_Panel5.TabIndex = 11
        Me.schneide_Zeit_Signal_Panel5.Visible = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.schneide_Zeit_Signal_outside_RadioButton1)
        Me.Panel6.Controls.Add(Me.schneide_Zeit_Signal_inside_RadioButton1)
        Me.Panel6.Location = New System.Drawing.Point(38, 75)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(169, 37)
        Me.Panel6.TabIndex = 36
        '
        'schneide_Zeit_Signal_outside_RadioButton1
        '
        Me.schneide_Zeit_Signal_outside_RadioButton1.AutoSize = True
        Me.schneide_Zeit_Signal_outside_RadioButton1.Location = New System.Drawing.Point(101, 12)
        Me.schneide_Zeit_Signal_outside_RadioButton1.Name = "schneide_Zeit_Signal_outside_RadioButton1"
        Me.schneide_Zeit_Signal_outside_RadioButton1.Size = New System.Drawing.Size(59, 17)
        Me.schneide_Zeit_Signal_outside_RadioButton1.TabIndex = 1
        Me.schneide_Zeit_Signal_outside_RadioButton1.Text = "outside"
        Me.schneide_Zeit_Signal_outside_RadioButton1.UseVisualStyleBackColor = True
        '
        'schneide_Zeit_Signal_inside_RadioButton1
        '
        Me.schneide_Zeit_Signal_inside_RadioButton1.AutoSize = True
        Me.schneide_Zeit_Signal_inside_RadioButton1.Checked = True
        Me.schneide_Zeit_Signal_inside_RadioButton1.Location = New System.Drawing.Point(33, 12)
        Me.schneide_Zeit_Signal_inside_RadioButton1.Name = "schneide_Zeit_Signal_inside_RadioButton1"
        Me.schneide_Zeit_Signal_inside_RadioButton1.Size = New System.Drawing.Size(52, 17)
        Me.schneide_Zeit_Signal_inside_RadioButton1.TabIndex = 0
        Me.schneide_Zeit_Signal_inside_RadioButton1.TabStop = True
        Me.schneide_Zeit_Signal_inside_RadioButton1.Text = "inside"
        Me.schneide_Zeit_Signal_inside_RadioButton1.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(36, 152)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(31, 13)
        Me.Label57.TabIndex = 31
        Me.Label57.Text = "end :"
        '
        'schneide_Zeit_Signal_ende_Zeit_TextBox3
        '
        Me.schneide_Zeit_Signal_ende_Zeit_TextBox3.Location = New System.Drawing.Point(70, 148)
        Me.schneide_Zeit_Signal_ende_Zeit_TextBox3.Name = "schneide_Zeit_Signal_ende_Zeit_TextBox3"
        Me.schneide_Zeit_Signal_ende_Zeit_TextBox3.Size = New System.Drawing.Size(148, 20)
        Me.schneide_Zeit_Signal_ende_Zeit_TextBox3.TabIndex = 35
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel13.Location = New System.Drawing.Point(10, 55)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(484, 2)
        Me.Panel13.TabIndex = 39
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(224, 151)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(21, 13)
        Me.Label55.TabIndex = 38
        Me.Label55.Text = "[s]"
        '
        'Beschneide_Zeit_Signal_Button1
        '
        Me.Beschneide_Zeit_Signal_Button1.BackColor = System.Drawing.Color.White
        Me.Beschneide_Zeit_Signal_Button1.BackgroundImage = CType(resources.GetObject("Beschneide_Zeit_Signal_Button1.BackgroundImage"), System.Drawing.Image)
        Me.Beschneide_Zeit_Signal_Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Beschneide_Zeit_Signal_Button1.Location = New System.Drawing.Point(38, 12)
        Me.Beschneide_Zeit_Signal_Button1.Name = "Beschneide_Zeit_Signal_Button1"
        Me.Beschneide_Zeit_Signal_Button1.Size = New System.Drawing.Size(32, 32)
        Me.Beschneide_Zeit_Signal_Button1.TabIndex = 32
        Me.Beschneide_Zeit_Signal_Button1.UseVisualStyleBackColor = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(224, 125)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(21, 13)
        Me.Label56.TabIndex = 37
        Me.Label56.Text = "[s]"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(38, 123)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(33, 13)
        Me.Label58.TabIndex = 30
        Me.Label58.Text = "start :"
        '
        'schneide_Zeit_Signal_start_Zeit_TextBox3
        '
        Me.schneide_Zeit_Signal_start_Zeit_TextBox3.Location = New System.Drawing.Point(71, 121)
        Me.schneide_Zeit_Signal_start_Zeit_TextBox3.Name = "schneide_Zeit_Signal_start_Zeit_TextBox3"
        Me.schneide_Zeit_Signal_start_Zeit_TextBox3.Size = New System.Drawing.Size(147, 20)
        Me.schneide_Zeit_Signal_start_Zeit_TextBox3.TabIndex = 34
        '
        'Single_Shot_Panel
        '
        Me.Single_Shot_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Single_Shot_Panel.Controls.Add(Me.Single_Shot_ComboBox1)
        Me.Single_Shot_Panel.Controls.Add(Me.Single_Shot_RadioButton3)
        Me.Single_Shot_Panel.Controls.Add(Me.Single_Shot_TextBox2_in_Hz)
        Me.Single_Shot_Panel.Controls.Add(Me.Label4)
        Me.Single_Shot_Panel.Controls.Add(Me.Panel12)
        Me.Single_Shot_Panel.Controls.Add(Me.single_shot_start_Button4)
        Me.Single_Shot_Panel.Controls.Add(Me.Single_Shot_TextBox2)
        Me.Single_Shot_Panel.Controls.Add(Me.Single_Shot_RadioButton2)
        Me.Single_Shot_Panel.Controls.Add(Me.single_shot_ComboBox_Fenster)
        Me.Single_Shot_Panel.Controls.Add(Me.Single_Shot_TextBox1)
        Me.Single_Shot_Panel.Controls.Add(Me.Label17)
        Me.Single_Shot_Panel.Controls.Add(Me.Single_Shot_RadioButton1)
        Me.Single_Shot_Panel.Controls.Add(Me.Label33)
        Me.Single_Shot_Panel.Controls.Add(Me.Label29)
        Me.Single_Shot_Panel.Location = New System.Drawing.Point(168, 165)
        Me.Single_Shot_Panel.Name = "Single_Shot_Panel"
        Me.Single_Shot_Panel.Size = New System.Drawing.Size(108, 62)
        Me.Single_Shot_Panel.TabIndex = 8
        Me.Single_Shot_Panel.Visible = False
        '
        'Single_Shot_ComboBox1
        '
        Me.Single_Shot_ComboBox1.FormattingEnabled = True
        Me.Single_Shot_ComboBox1.Items.AddRange(New Object() {"256", "512", "1024", "2048", "4096", "8192", "16384", "32768", "65536", "131072", "262144", "524288", "1048576", "2097152", "4194304", "8388608", "16777216", "33554432"})
        Me.Single_Shot_ComboBox1.Location = New System.Drawing.Point(157, 74)
        Me.Single_Shot_ComboBox1.Name = "Single_Shot_ComboBox1"
        Me.Single_Shot_ComboBox1.Size = New System.Drawing.Size(194, 21)
        Me.Single_Shot_ComboBox1.TabIndex = 53
        Me.Single_Shot_ComboBox1.Text = "1024"
        '
        'Single_Shot_RadioButton3
        '
        Me.Single_Shot_RadioButton3.AutoSize = True
        Me.Single_Shot_RadioButton3.Checked = True
        Me.Single_Shot_RadioButton3.Location = New System.Drawing.Point(31, 75)
        Me.Single_Shot_RadioButton3.Name = "Single_Shot_RadioButton3"
        Me.Single_Shot_RadioButton3.Size = New System.Drawing.Size(113, 17)
        Me.Single_Shot_RadioButton3.TabIndex = 52
        Me.Single_Shot_RadioButton3.TabStop = True
        Me.Single_Shot_RadioButton3.Text = "data point samples"
        Me.Single_Shot_RadioButton3.UseVisualStyleBackColor = True
        '
        'Single_Shot_TextBox2_in_Hz
        '
        Me.Single_Shot_TextBox2_in_Hz.Location = New System.Drawing.Point(157, 163)
        Me.Single_Shot_TextBox2_in_Hz.Name = "Single_Shot_TextBox2_in_Hz"
        Me.Single_Shot_TextBox2_in_Hz.Size = New System.Drawing.Size(104, 20)
        Me.Single_Shot_TextBox2_in_Hz.TabIndex = 50
        Me.Single_Shot_TextBox2_in_Hz.Text = "---"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(270, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "[Hz]"
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel12.Location = New System.Drawing.Point(10, 55)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(484, 2)
        Me.Panel12.TabIndex = 49
        '
        'single_shot_start_Button4
        '
        Me.single_shot_start_Button4.BackColor = System.Drawing.Color.White
        Me.single_shot_start_Button4.BackgroundImage = CType(resources.GetObject("single_shot_start_Button4.BackgroundImage"), System.Drawing.Image)
        Me.single_shot_start_Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.single_shot_start_Button4.Location = New System.Drawing.Point(38, 12)
        Me.single_shot_start_Button4.Name = "single_shot_start_Button4"
        Me.single_shot_start_Button4.Size = New System.Drawing.Size(32, 32)
        Me.single_shot_start_Button4.TabIndex = 48
        Me.single_shot_start_Button4.UseVisualStyleBackColor = False
        '
        'Single_Shot_TextBox2
        '
        Me.Single_Shot_TextBox2.Location = New System.Drawing.Point(157, 136)
        Me.Single_Shot_TextBox2.Name = "Single_Shot_TextBox2"
        Me.Single_Shot_TextBox2.Size = New System.Drawing.Size(194, 20)
        Me.Single_Shot_TextBox2.TabIndex = 44
        Me.Single_Shot_TextBox2.Text = "10e-9"
        '
        'Single_Shot_RadioButton2
        '
        Me.Single_Shot_RadioButton2.AutoSize = True
        Me.Single_Shot_RadioButton2.Location = New System.Drawing.Point(31, 137)
        Me.Single_Shot_RadioButton2.Name = "Single_Shot_RadioButton2"
        Me.Single_Shot_RadioButton2.Size = New System.Drawing.Size(113, 17)
        Me.Single_Shot_RadioButton2.TabIndex = 42
        Me.Single_Shot_RadioButton2.Text = "time step from user"
        Me.Single_Shot_RadioButton2.UseVisualStyleBackColor = True
        '
        'single_shot_ComboBox_Fenster
        '
        Me.single_shot_ComboBox_Fenster.FormattingEnabled = True
        Me.single_shot_ComboBox_Fenster.Items.AddRange(New Object() {"none", "Kaiser a = 6", "Kaiser a = 18", "Rect", "Welch", "Hanning", "Hamming", "Blackman", "Blackman 4th order", "Flat Top"})
        Me.single_shot_ComboBox_Fenster.Location = New System.Drawing.Point(96, 272)
        Me.single_shot_ComboBox_Fenster.Name = "single_shot_ComboBox_Fenster"
        Me.single_shot_ComboBox_Fenster.Size = New System.Drawing.Size(165, 21)
        Me.single_shot_ComboBox_Fenster.TabIndex = 39
        Me.single_shot_ComboBox_Fenster.TabStop = False
        Me.single_shot_ComboBox_Fenster.Text = "none"
        '
        'Single_Shot_TextBox1
        '
        Me.Single_Shot_TextBox1.Location = New System.Drawing.Point(157, 231)
        Me.Single_Shot_TextBox1.Name = "Single_Shot_TextBox1"
        Me.Single_Shot_TextBox1.Size = New System.Drawing.Size(194, 20)
        Me.Single_Shot_TextBox1.TabIndex = 43
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(358, 136)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(18, 13)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "[s]"
        '
        'Single_Shot_RadioButton1
        '
        Me.Single_Shot_RadioButton1.AutoSize = True
        Me.Single_Shot_RadioButton1.Location = New System.Drawing.Point(31, 202)
        Me.Single_Shot_RadioButton1.Name = "Single_Shot_RadioButton1"
        Me.Single_Shot_RadioButton1.Size = New System.Drawing.Size(141, 17)
        Me.Single_Shot_RadioButton1.TabIndex = 41
        Me.Single_Shot_RadioButton1.Text = "time step from signal : ----"
        Me.Single_Shot_RadioButton1.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(36, 275)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(43, 13)
        Me.Label33.TabIndex = 40
        Me.Label33.Text = "window"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(358, 236)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(18, 13)
        Me.Label29.TabIndex = 45
        Me.Label29.Text = "[s]"
        '
        'Transducer_Panel
        '
        Me.Transducer_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Transducer_Panel.Controls.Add(Me.Label43)
        Me.Transducer_Panel.Controls.Add(Me.Transducer_file_Berechne_auch_Phase_CheckBox)
        Me.Transducer_Panel.Controls.Add(Me.Label26)
        Me.Transducer_Panel.Controls.Add(Me.Transducer_FilePfad_Label)
        Me.Transducer_Panel.Controls.Add(Me.Panel14)
        Me.Transducer_Panel.Controls.Add(Me.Transducer_Panel_Start_Button)
        Me.Transducer_Panel.Controls.Add(Me.Transducer_FileName_TextBox)
        Me.Transducer_Panel.Controls.Add(Me.open_Transducer_file_PictureBox)
        Me.Transducer_Panel.Controls.Add(Me.Transducer_off_RadioButton)
        Me.Transducer_Panel.Controls.Add(Me.Transduce_const_Wert_TextBox)
        Me.Transducer_Panel.Controls.Add(Me.Transducer_const_RadioButton)
        Me.Transducer_Panel.Controls.Add(Me.Transducer_file_RadioButton)
        Me.Transducer_Panel.Location = New System.Drawing.Point(740, 194)
        Me.Transducer_Panel.Name = "Transducer_Panel"
        Me.Transducer_Panel.Size = New System.Drawing.Size(47, 40)
        Me.Transducer_Panel.TabIndex = 10
        Me.Transducer_Panel.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(236, 130)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(20, 13)
        Me.Label43.TabIndex = 6
        Me.Label43.Text = "dB"
        '
        'Transducer_file_Berechne_auch_Phase_CheckBox
        '
        Me.Transducer_file_Berechne_auch_Phase_CheckBox.AutoSize = True
        Me.Transducer_file_Berechne_auch_Phase_CheckBox.Location = New System.Drawing.Point(57, 190)
        Me.Transducer_file_Berechne_auch_Phase_CheckBox.Name = "Transducer_file_Berechne_auch_Phase_CheckBox"
        Me.Transducer_file_Berechne_auch_Phase_CheckBox.Size = New System.Drawing.Size(177, 17)
        Me.Transducer_file_Berechne_auch_Phase_CheckBox.TabIndex = 8
        Me.Transducer_file_Berechne_auch_Phase_CheckBox.Text = "calculate magnitude and  phase"
        Me.Transducer_file_Berechne_auch_Phase_CheckBox.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(21, 66)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(115, 13)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "settings for Transducer"
        '
        'Transducer_FilePfad_Label
        '
        Me.Transducer_FilePfad_Label.AutoSize = True
        Me.Transducer_FilePfad_Label.Location = New System.Drawing.Point(27, 216)
        Me.Transducer_FilePfad_Label.Name = "Transducer_FilePfad_Label"
        Me.Transducer_FilePfad_Label.Size = New System.Drawing.Size(101, 13)
        Me.Transducer_FilePfad_Label.TabIndex = 7
        Me.Transducer_FilePfad_Label.Text = "Pfad für Transducer"
        Me.Transducer_FilePfad_Label.Visible = False
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel14.Location = New System.Drawing.Point(10, 55)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(484, 2)
        Me.Panel14.TabIndex = 41
        '
        'Transducer_Panel_Start_Button
        '
        Me.Transducer_Panel_Start_Button.BackColor = System.Drawing.Color.White
        Me.Transducer_Panel_Start_Button.BackgroundImage = CType(resources.GetObject("Transducer_Panel_Start_Button.BackgroundImage"), System.Drawing.Image)
        Me.Transducer_Panel_Start_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Transducer_Panel_Start_Button.Location = New System.Drawing.Point(38, 12)
        Me.Transducer_Panel_Start_Button.Name = "Transducer_Panel_Start_Button"
        Me.Transducer_Panel_Start_Button.Size = New System.Drawing.Size(32, 32)
        Me.Transducer_Panel_Start_Button.TabIndex = 40
        Me.Transducer_Panel_Start_Button.UseVisualStyleBackColor = False
        '
        'Transducer_FileName_TextBox
        '
        Me.Transducer_FileName_TextBox.Enabled = False
        Me.Transducer_FileName_TextBox.Location = New System.Drawing.Point(154, 158)
        Me.Transducer_FileName_TextBox.Name = "Transducer_FileName_TextBox"
        Me.Transducer_FileName_TextBox.Size = New System.Drawing.Size(158, 20)
        Me.Transducer_FileName_TextBox.TabIndex = 5
        Me.Transducer_FileName_TextBox.Text = "---"
        '
        'open_Transducer_file_PictureBox
        '
        Me.open_Transducer_file_PictureBox.BackColor = System.Drawing.Color.Transparent
        Me.open_Transducer_file_PictureBox.Location = New System.Drawing.Point(117, 156)
        Me.open_Transducer_file_PictureBox.Name = "open_Transducer_file_PictureBox"
        Me.open_Transducer_file_PictureBox.Size = New System.Drawing.Size(24, 24)
        Me.open_Transducer_file_PictureBox.TabIndex = 4
        Me.open_Transducer_file_PictureBox.TabStop = False
        '
        'Transducer_off_RadioButton
        '
        Me.Transducer_off_RadioButton.AutoSize = True
        Me.Transducer_off_RadioButton.Checked = True
        Me.Transducer_off_RadioButton.Location = New System.Drawing.Point(15, 95)
        Me.Transducer_off_RadioButton.Name = "Transducer_off_RadioButton"
        Me.Transducer_off_RadioButton.Size = New System.Drawing.Size(94, 17)
        Me.Transducer_off_RadioButton.TabIndex = 0
        Me.Transducer_off_RadioButton.TabStop = True
        Me.Transducer_off_RadioButton.Text = "Transducer off"
        Me.Transducer_off_RadioButton.UseVisualStyleBackColor = True
        '
        'Transduce_const_Wert_TextBox
        '
        Me.Transduce_const_Wert_TextBox.Location = New System.Drawing.Point(140, 127)
        Me.Transduce_const_Wert_TextBox.Name = "Transduce_const_Wert_TextBox"
        Me.Transduce_const_Wert_TextBox.Size = New System.Drawing.Size(90, 20)
        Me.Transduce_const_Wert_TextBox.TabIndex = 3
        Me.Transduce_const_Wert_TextBox.Text = "0"
        Me.Transduce_const_Wert_TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Transducer_const_RadioButton
        '
        Me.Transducer_const_RadioButton.AutoSize = True
        Me.Transducer_const_RadioButton.Location = New System.Drawing.Point(15, 128)
        Me.Transducer_const_RadioButton.Name = "Transducer_const_RadioButton"
        Me.Transducer_const_RadioButton.Size = New System.Drawing.Size(120, 17)
        Me.Transducer_const_RadioButton.TabIndex = 1
        Me.Transducer_const_RadioButton.Text = "Transdurcher const."
        Me.Transducer_const_RadioButton.UseVisualStyleBackColor = True
        '
        'Transducer_file_RadioButton
        '
        Me.Transducer_file_RadioButton.AutoSize = True
        Me.Transducer_file_RadioButton.Location = New System.Drawing.Point(15, 163)
        Me.Transducer_file_RadioButton.Name = "Transducer_file_RadioButton"
        Me.Transducer_file_RadioButton.Size = New System.Drawing.Size(95, 17)
        Me.Transducer_file_RadioButton.TabIndex = 2
        Me.Transducer_file_RadioButton.Text = "Transducer file"
        Me.Transducer_file_RadioButton.UseVisualStyleBackColor = True
        '
        'dBuV_Einstellungen_Simulation_Panel
        '
        Me.dBuV_Einstellungen_Simulation_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dBuV_Einstellungen_Simulation_Panel.Controls.Add(Me.more_user_settings_GroupBox)
        Me.dBuV_Einstellungen_Simulation_Panel.Controls.Add(Me.setting_for_FFT_GroupBox)
        Me.dBuV_Einstellungen_Simulation_Panel.Controls.Add(Me.GroupBox12)
        Me.dBuV_Einstellungen_Simulation_Panel.Controls.Add(Me.GroupBox11)
        Me.dBuV_Einstellungen_Simulation_Panel.Controls.Add(Me.GroupBox10)
        Me.dBuV_Einstellungen_Simulation_Panel.Location = New System.Drawing.Point(726, 53)
        Me.dBuV_Einstellungen_Simulation_Panel.Name = "dBuV_Einstellungen_Simulation_Panel"
        Me.dBuV_Einstellungen_Simulation_Panel.Size = New System.Drawing.Size(73, 34)
        Me.dBuV_Einstellungen_Simulation_Panel.TabIndex = 9
        Me.dBuV_Einstellungen_Simulation_Panel.Visible = False
        '
        'more_user_settings_GroupBox
        '
        Me.more_user_settings_GroupBox.Controls.Add(Me.GroupBox1)
        Me.more_user_settings_GroupBox.Controls.Add(Me.zeige_Filter_Kurven_Button)
        Me.more_user_settings_GroupBox.Controls.Add(Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox)
        Me.more_user_settings_GroupBox.Location = New System.Drawing.Point(418, 15)
        Me.more_user_settings_GroupBox.Name = "more_user_settings_GroupBox"
        Me.more_user_settings_GroupBox.Size = New System.Drawing.Size(555, 324)
        Me.more_user_settings_GroupBox.TabIndex = 45
        Me.more_user_settings_GroupBox.TabStop = False
        Me.more_user_settings_GroupBox.Text = "more user settings"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.up_date_BW_List_Button)
        Me.GroupBox1.Controls.Add(Me.verfügbare_Band_Breiten_TextBox)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(155, 161)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bandbreiten"
        '
        'up_date_BW_List_Button
        '
        Me.up_date_BW_List_Button.Location = New System.Drawing.Point(20, 125)
        Me.up_date_BW_List_Button.Name = "up_date_BW_List_Button"
        Me.up_date_BW_List_Button.Size = New System.Drawing.Size(111, 23)
        Me.up_date_BW_List_Button.TabIndex = 3
        Me.up_date_BW_List_Button.Text = "up-date BW list"
        Me.up_date_BW_List_Button.UseVisualStyleBackColor = True
        '
        'verfügbare_Band_Breiten_TextBox
        '
        Me.verfügbare_Band_Breiten_TextBox.Location = New System.Drawing.Point(20, 25)
        Me.verfügbare_Band_Breiten_TextBox.Multiline = True
        Me.verfügbare_Band_Breiten_TextBox.Name = "verfügbare_Band_Breiten_TextBox"
        Me.verfügbare_Band_Breiten_TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.verfügbare_Band_Breiten_TextBox.Size = New System.Drawing.Size(111, 94)
        Me.verfügbare_Band_Breiten_TextBox.TabIndex = 0
        '
        'zeige_Filter_Kurven_Button
        '
        Me.zeige_Filter_Kurven_Button.Location = New System.Drawing.Point(37, 193)
        Me.zeige_Filter_Kurven_Button.Name = "zeige_Filter_Kurven_Button"
        Me.zeige_Filter_Kurven_Button.Size = New System.Drawing.Size(111, 39)
        Me.zeige_Filter_Kurven_Button.TabIndex = 2
        Me.zeige_Filter_Kurven_Button.Text = "show FFT- Windows"
        Me.zeige_Filter_Kurven_Button.UseVisualStyleBackColor = True
        '
        'Schreibe_Daten_zum_Test_in_Dateien_GroupBox
        '
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Controls.Add(Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling)
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Controls.Add(Me.CheckBox_speicher_Daten_aller_Fenster)
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Controls.Add(Me.Label42)
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Controls.Add(Me.TextBox_speicher_Daten_Nach)
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Location = New System.Drawing.Point(194, 27)
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Name = "Schreibe_Daten_zum_Test_in_Dateien_GroupBox"
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Size = New System.Drawing.Size(345, 94)
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.TabIndex = 44
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.TabStop = False
        Me.Schreibe_Daten_zum_Test_in_Dateien_GroupBox.Text = "Zum testen können hier Daten in eine Datei geschrieben werden"
        '
        'CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling
        '
        Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.AutoSize = True
        Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.Location = New System.Drawing.Point(37, 69)
        Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.Name = "CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling"
        Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.Size = New System.Drawing.Size(254, 17)
        Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.TabIndex = 40
        Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.Text = "speicher Daten aller Fenster nach dem Sampling"
        Me.CheckBox_speicher_Daten_aller_Fenster_nach_dem_Sampling.UseVisualStyleBackColor = True
        '
        'CheckBox_speicher_Daten_aller_Fenster
        '
        Me.CheckBox_speicher_Daten_aller_Fenster.AutoSize = True
        Me.CheckBox_speicher_Daten_aller_Fenster.Location = New System.Drawing.Point(37, 46)
        Me.CheckBox_speicher_Daten_aller_Fenster.Name = "CheckBox_speicher_Daten_aller_Fenster"
        Me.CheckBox_speicher_Daten_aller_Fenster.Size = New System.Drawing.Size(158, 17)
        Me.CheckBox_speicher_Daten_aller_Fenster.TabIndex = 40
        Me.CheckBox_speicher_Daten_aller_Fenster.Text = "speicher Daten aller Fenster"
        Me.CheckBox_speicher_Daten_aller_Fenster.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(34, 22)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(106, 13)
        Me.Label42.TabIndex = 40
        Me.Label42.Text = "schreibe Daten nach"
        '
        'TextBox_speicher_Daten_Nach
        '
        Me.TextBox_speicher_Daten_Nach.Location = New System.Drawing.Point(177, 19)
        Me.TextBox_speicher_Daten_Nach.Name = "TextBox_speicher_Daten_Nach"
        Me.TextBox_speicher_Daten_Nach.Size = New System.Drawing.Size(142, 20)
        Me.TextBox_speicher_Daten_Nach.TabIndex = 38
        Me.TextBox_speicher_Daten_Nach.Text = "D:\"
        '
        'setting_for_FFT_GroupBox
        '
        Me.setting_for_FFT_GroupBox.Controls.Add(Me.use_fast_algo_RadioButton)
        Me.setting_for_FFT_GroupBox.Controls.Add(Me.use_slow_algo_RadioButton)
        Me.setting_for_FFT_GroupBox.Location = New System.Drawing.Point(36, 15)
        Me.setting_for_FFT_GroupBox.Name = "setting_for_FFT_GroupBox"
        Me.setting_for_FFT_GroupBox.Size = New System.Drawing.Size(354, 48)
        Me.setting_for_FFT_GroupBox.TabIndex = 43
        Me.setting_for_FFT_GroupBox.TabStop = False
        Me.setting_for_FFT_GroupBox.Text = "settings for FFT"
        '
        'use_fast_algo_RadioButton
        '
        Me.use_fast_algo_RadioButton.AutoSize = True
        Me.use_fast_algo_RadioButton.Location = New System.Drawing.Point(153, 19)
        Me.use_fast_algo_RadioButton.Name = "use_fast_algo_RadioButton"
        Me.use_fast_algo_RadioButton.Size = New System.Drawing.Size(85, 17)
        Me.use_fast_algo_RadioButton.TabIndex = 1
        Me.use_fast_algo_RadioButton.Text = "use fast algo"
        Me.use_fast_algo_RadioButton.UseVisualStyleBackColor = True
        '
        'use_slow_algo_RadioButton
        '
        Me.use_slow_algo_RadioButton.AutoSize = True
        Me.use_slow_algo_RadioButton.Checked = True
        Me.use_slow_algo_RadioButton.Location = New System.Drawing.Point(6, 19)
        Me.use_slow_algo_RadioButton.Name = "use_slow_algo_RadioButton"
        Me.use_slow_algo_RadioButton.Size = New System.Drawing.Size(110, 17)
        Me.use_slow_algo_RadioButton.TabIndex = 0
        Me.use_slow_algo_RadioButton.TabStop = True
        Me.use_slow_algo_RadioButton.Text = "use accurate algo"
        Me.use_slow_algo_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label37)
        Me.GroupBox12.Controls.Add(Me.dBuV_Speicher_user_Limit_Max_info_Button)
        Me.GroupBox12.Controls.Add(Me.dBuV_Speicher_user_Limit_Max_TextBox1)
        Me.GroupBox12.Controls.Add(Me.dBuV_Speicher_user_Limit_Max_RadioButton5)
        Me.GroupBox12.Controls.Add(Me.dBuV_Speicher_Memory_Max_RadioButton4)
        Me.GroupBox12.Controls.Add(Me.dBuV_Speicher_Max_RadioButton3)
        Me.GroupBox12.Location = New System.Drawing.Point(42, 317)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(354, 87)
        Me.GroupBox12.TabIndex = 7
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "array limit"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(113, 42)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(19, 13)
        Me.Label37.TabIndex = 5
        Me.Label37.Text = "e6"
        '
        'dBuV_Speicher_user_Limit_Max_info_Button
        '
        Me.dBuV_Speicher_user_Limit_Max_info_Button.BackgroundImage = CType(resources.GetObject("dBuV_Speicher_user_Limit_Max_info_Button.BackgroundImage"), System.Drawing.Image)
        Me.dBuV_Speicher_user_Limit_Max_info_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.dBuV_Speicher_user_Limit_Max_info_Button.Location = New System.Drawing.Point(146, 36)
        Me.dBuV_Speicher_user_Limit_Max_info_Button.Name = "dBuV_Speicher_user_Limit_Max_info_Button"
        Me.dBuV_Speicher_user_Limit_Max_info_Button.Size = New System.Drawing.Size(24, 24)
        Me.dBuV_Speicher_user_Limit_Max_info_Button.TabIndex = 4
        Me.dBuV_Speicher_user_Limit_Max_info_Button.Text = "Button5"
        Me.dBuV_Speicher_user_Limit_Max_info_Button.UseVisualStyleBackColor = True
        '
        'dBuV_Speicher_user_Limit_Max_TextBox1
        '
        Me.dBuV_Speicher_user_Limit_Max_TextBox1.Location = New System.Drawing.Point(77, 39)
        Me.dBuV_Speicher_user_Limit_Max_TextBox1.Name = "dBuV_Speicher_user_Limit_Max_TextBox1"
        Me.dBuV_Speicher_user_Limit_Max_TextBox1.Size = New System.Drawing.Size(30, 20)
        Me.dBuV_Speicher_user_Limit_Max_TextBox1.TabIndex = 3
        Me.dBuV_Speicher_user_Limit_Max_TextBox1.Text = "4"
        '
        'dBuV_Speicher_user_Limit_Max_RadioButton5
        '
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.AutoSize = True
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.Location = New System.Drawing.Point(6, 42)
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.Name = "dBuV_Speicher_user_Limit_Max_RadioButton5"
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.Size = New System.Drawing.Size(65, 17)
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.TabIndex = 2
    End Sub


End Class
