Partial Class Container_Modelle
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_Modelle))
        Me.TabPage_Power_Clamp.Controls.Add(Me.PictureBox_Power_Clamp_Legende)
        Me.TabPage_Power_Clamp.Controls.Add(Me.PictureBox_Power_Clamp)
        Me.TabPage_Power_Clamp.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Power_Clamp.Name = "TabPage_Power_Clamp"
        Me.TabPage_Power_Clamp.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_Power_Clamp.TabIndex = 6
        Me.TabPage_Power_Clamp.Text = "Power Clamp"
        Me.TabPage_Power_Clamp.UseVisualStyleBackColor = True
        '
        'PictureBox_Power_Clamp_Legende
        '
        Me.PictureBox_Power_Clamp_Legende.Location = New System.Drawing.Point(564, 45)
        Me.PictureBox_Power_Clamp_Legende.Name = "PictureBox_Power_Clamp_Legende"
        Me.PictureBox_Power_Clamp_Legende.Size = New System.Drawing.Size(102, 49)
        Me.PictureBox_Power_Clamp_Legende.TabIndex = 1
        Me.PictureBox_Power_Clamp_Legende.TabStop = False
        '
        'PictureBox_Power_Clamp
        '
        Me.PictureBox_Power_Clamp.Location = New System.Drawing.Point(28, 40)
        Me.PictureBox_Power_Clamp.Name = "PictureBox_Power_Clamp"
        Me.PictureBox_Power_Clamp.Size = New System.Drawing.Size(557, 426)
        Me.PictureBox_Power_Clamp.TabIndex = 0
        Me.PictureBox_Power_Clamp.TabStop = False
        '
        'TabPage_GND_Clamp
        '
        Me.TabPage_GND_Clamp.Controls.Add(Me.PictureBox_GND_Clamp_Legende)
        Me.TabPage_GND_Clamp.Controls.Add(Me.PictureBox_GND_Clamp)
        Me.TabPage_GND_Clamp.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_GND_Clamp.Name = "TabPage_GND_Clamp"
        Me.TabPage_GND_Clamp.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_GND_Clamp.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_GND_Clamp.TabIndex = 1
        Me.TabPage_GND_Clamp.Text = "GND Clamp"
        Me.TabPage_GND_Clamp.UseVisualStyleBackColor = True
        '
        'PictureBox_GND_Clamp_Legende
        '
        Me.PictureBox_GND_Clamp_Legende.Location = New System.Drawing.Point(602, 40)
        Me.PictureBox_GND_Clamp_Legende.Name = "PictureBox_GND_Clamp_Legende"
        Me.PictureBox_GND_Clamp_Legende.Size = New System.Drawing.Size(102, 49)
        Me.PictureBox_GND_Clamp_Legende.TabIndex = 3
        Me.PictureBox_GND_Clamp_Legende.TabStop = False
        '
        'PictureBox_GND_Clamp
        '
        Me.PictureBox_GND_Clamp.Location = New System.Drawing.Point(28, 40)
        Me.PictureBox_GND_Clamp.Name = "PictureBox_GND_Clamp"
        Me.PictureBox_GND_Clamp.Size = New System.Drawing.Size(557, 426)
        Me.PictureBox_GND_Clamp.TabIndex = 2
        Me.PictureBox_GND_Clamp.TabStop = False
        '
        'TabPage_Pullup
        '
        Me.TabPage_Pullup.Controls.Add(Me.PictureBox_Pullup_Legende)
        Me.TabPage_Pullup.Controls.Add(Me.PictureBox_Pullup)
        Me.TabPage_Pullup.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Pullup.Name = "TabPage_Pullup"
        Me.TabPage_Pullup.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_Pullup.TabIndex = 2
        Me.TabPage_Pullup.Text = "Pullup"
        Me.TabPage_Pullup.UseVisualStyleBackColor = True
        '
        'PictureBox_Pullup_Legende
        '
        Me.PictureBox_Pullup_Legende.Location = New System.Drawing.Point(608, 33)
        Me.PictureBox_Pullup_Legende.Name = "PictureBox_Pullup_Legende"
        Me.PictureBox_Pullup_Legende.Size = New System.Drawing.Size(102, 49)
        Me.PictureBox_Pullup_Legende.TabIndex = 5
        Me.PictureBox_Pullup_Legende.TabStop = False
        '
        'PictureBox_Pullup
        '
        Me.PictureBox_Pullup.Location = New System.Drawing.Point(28, 40)
        Me.PictureBox_Pullup.Name = "PictureBox_Pullup"
        Me.PictureBox_Pullup.Size = New System.Drawing.Size(557, 426)
        Me.PictureBox_Pullup.TabIndex = 4
        Me.PictureBox_Pullup.TabStop = False
        '
        'TabPage_Pulldown
        '
        Me.TabPage_Pulldown.Controls.Add(Me.PictureBox_Pulldown_Legende)
        Me.TabPage_Pulldown.Controls.Add(Me.PictureBox_Pulldown)
        Me.TabPage_Pulldown.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Pulldown.Name = "TabPage_Pulldown"
        Me.TabPage_Pulldown.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_Pulldown.TabIndex = 3
        Me.TabPage_Pulldown.Text = "Pulldown"
        Me.TabPage_Pulldown.UseVisualStyleBackColor = True
        '
        'PictureBox_Pulldown_Legende
        '
        Me.PictureBox_Pulldown_Legende.Location = New System.Drawing.Point(624, 33)
        Me.PictureBox_Pulldown_Legende.Name = "PictureBox_Pulldown_Legende"
        Me.PictureBox_Pulldown_Legende.Size = New System.Drawing.Size(102, 49)
        Me.PictureBox_Pulldown_Legende.TabIndex = 7
        Me.PictureBox_Pulldown_Legende.TabStop = False
        '
        'PictureBox_Pulldown
        '
        Me.PictureBox_Pulldown.Location = New System.Drawing.Point(28, 40)
        Me.PictureBox_Pulldown.Name = "PictureBox_Pulldown"
        Me.PictureBox_Pulldown.Size = New System.Drawing.Size(557, 426)
        Me.PictureBox_Pulldown.TabIndex = 6
        Me.PictureBox_Pulldown.TabStop = False
        '
        'TabPage_Rising_Waveform
        '
        Me.TabPage_Rising_Waveform.Controls.Add(Me.PictureBox_Rising_Legende)
        Me.TabPage_Rising_Waveform.Controls.Add(Me.PictureBox_Rising)
        Me.TabPage_Rising_Waveform.Controls.Add(Me.ComboBox_Rising)
        Me.TabPage_Rising_Waveform.Controls.Add(Me.Label24)
        Me.TabPage_Rising_Waveform.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Rising_Waveform.Name = "TabPage_Rising_Waveform"
        Me.TabPage_Rising_Waveform.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_Rising_Waveform.TabIndex = 4
        Me.TabPage_Rising_Waveform.Text = "Rising Waveform"
        Me.TabPage_Rising_Waveform.UseVisualStyleBackColor = True
        '
        'PictureBox_Rising_Legende
        '
        Me.PictureBox_Rising_Legende.Location = New System.Drawing.Point(608, 46)
        Me.PictureBox_Rising_Legende.Name = "PictureBox_Rising_Legende"
        Me.PictureBox_Rising_Legende.Size = New System.Drawing.Size(102, 49)
        Me.PictureBox_Rising_Legende.TabIndex = 9
        Me.PictureBox_Rising_Legende.TabStop = False
        '
        'PictureBox_Rising
        '
        Me.PictureBox_Rising.Location = New System.Drawing.Point(28, 40)
        Me.PictureBox_Rising.Name = "PictureBox_Rising"
        Me.PictureBox_Rising.Size = New System.Drawing.Size(557, 426)
        Me.PictureBox_Rising.TabIndex = 8
        Me.PictureBox_Rising.TabStop = False
        '
        'ComboBox_Rising
        '
        Me.ComboBox_Rising.FormattingEnabled = True
        Me.ComboBox_Rising.Location = New System.Drawing.Point(80, 14)
        Me.ComboBox_Rising.Name = "ComboBox_Rising"
        Me.ComboBox_Rising.Size = New System.Drawing.Size(450, 21)
        Me.ComboBox_Rising.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(18, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "conditions"
        '
        'TabPage_Falling_Waveform
        '
        Me.TabPage_Falling_Waveform.Controls.Add(Me.PictureBox_Falling_Legende)
        Me.TabPage_Falling_Waveform.Controls.Add(Me.PictureBox_Falling)
        Me.TabPage_Falling_Waveform.Controls.Add(Me.Label28)
        Me.TabPage_Falling_Waveform.Controls.Add(Me.ComboBox_Faling)
        Me.TabPage_Falling_Waveform.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Falling_Waveform.Name = "TabPage_Falling_Waveform"
        Me.TabPage_Falling_Waveform.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_Falling_Waveform.TabIndex = 5
        Me.TabPage_Falling_Waveform.Text = "Falling Waveform"
        Me.TabPage_Falling_Waveform.UseVisualStyleBackColor = True
        '
        'PictureBox_Falling_Legende
        '
        Me.PictureBox_Falling_Legende.Location = New System.Drawing.Point(612, 33)
        Me.PictureBox_Falling_Legende.Name = "PictureBox_Falling_Legende"
        Me.PictureBox_Falling_Legende.Size = New System.Drawing.Size(102, 49)
        Me.PictureBox_Falling_Legende.TabIndex = 11
        Me.PictureBox_Falling_Legende.TabStop = False
        '
        'PictureBox_Falling
        '
        Me.PictureBox_Falling.Location = New System.Drawing.Point(28, 40)
        Me.PictureBox_Falling.Name = "PictureBox_Falling"
        Me.PictureBox_Falling.Size = New System.Drawing.Size(557, 426)
        Me.PictureBox_Falling.TabIndex = 10
        Me.PictureBox_Falling.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(18, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 13)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "conditions"
        '
        'ComboBox_Faling
        '
        Me.ComboBox_Faling.FormattingEnabled = True
        Me.ComboBox_Faling.Location = New System.Drawing.Point(80, 14)
        Me.ComboBox_Faling.Name = "ComboBox_Faling"
        Me.ComboBox_Faling.Size = New System.Drawing.Size(450, 21)
        Me.ComboBox_Faling.TabIndex = 2
        '
        'TabPage_Mixed_Waveform
        '
        Me.TabPage_Mixed_Waveform.Controls.Add(Me.PictureBox_Mixed_Wave_Legende)
        Me.TabPage_Mixed_Waveform.Controls.Add(Me.PictureBox_Mixed)
        Me.TabPage_Mixed_Waveform.Controls.Add(Me.ComboBox_IBIS_mixed_waveform)
        Me.TabPage_Mixed_Waveform.Controls.Add(Me.Label18)
        Me.TabPage_Mixed_Waveform.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Mixed_Waveform.Name = "TabPage_Mixed_Waveform"
        Me.TabPage_Mixed_Waveform.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_Mixed_Waveform.TabIndex = 8
        Me.TabPage_Mixed_Waveform.Text = "Mixed Wave Form"
        Me.TabPage_Mixed_Waveform.UseVisualStyleBackColor = True
        '
        'PictureBox_Mixed_Wave_Legende
        '
        Me.PictureBox_Mixed_Wave_Legende.Location = New System.Drawing.Point(394, 14)
        Me.PictureBox_Mixed_Wave_Legende.Name = "PictureBox_Mixed_Wave_Legende"
        Me.PictureBox_Mixed_Wave_Legende.Size = New System.Drawing.Size(91, 64)
        Me.PictureBox_Mixed_Wave_Legende.TabIndex = 3
        Me.PictureBox_Mixed_Wave_Legende.TabStop = False
        '
        'PictureBox_Mixed
        '
        Me.PictureBox_Mixed.Location = New System.Drawing.Point(28, 40)
        Me.PictureBox_Mixed.Name = "PictureBox_Mixed"
        Me.PictureBox_Mixed.Size = New System.Drawing.Size(557, 426)
        Me.PictureBox_Mixed.TabIndex = 2
        Me.PictureBox_Mixed.TabStop = False
        '
        'ComboBox_IBIS_mixed_waveform
        '
        Me.ComboBox_IBIS_mixed_waveform.FormattingEnabled = True
        Me.ComboBox_IBIS_mixed_waveform.Items.AddRange(New Object() {"rising / falling waveform", "K- Factoren"})
        Me.ComboBox_IBIS_mixed_waveform.Location = New System.Drawing.Point(80, 14)
        Me.ComboBox_IBIS_mixed_waveform.Name = "ComboBox_IBIS_mixed_waveform"
        Me.ComboBox_IBIS_mixed_waveform.Size = New System.Drawing.Size(297, 21)
        Me.ComboBox_IBIS_mixed_waveform.TabIndex = 1
        Me.ComboBox_IBIS_mixed_waveform.Text = "--"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(18, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "mixed wave"
        '
        'TabPage_SpiceModel
        '
        Me.TabPage_SpiceModel.Controls.Add(Me.Label50)
        Me.TabPage_SpiceModel.Controls.Add(Me.TextBox_IBIS_Modell_R_load)
        Me.TabPage_SpiceModel.Controls.Add(Me.TextBox_IBIS_Modell_PWR_Supply)
        Me.TabPage_SpiceModel.Controls.Add(Me.Label49)
        Me.TabPage_SpiceModel.Controls.Add(Me.IBIS_Modell_LT_Repeat_CheckBox1)
        Me.TabPage_SpiceModel.Controls.Add(Me.IBIS_Modell_PSpiceformatCheckBox1)
        Me.TabPage_SpiceModel.Controls.Add(Me.IBIS_Sim_Zeit_TextBox1)
        Me.TabPage_SpiceModel.Controls.Add(Me.Label48)
        Me.TabPage_SpiceModel.Controls.Add(Me.IBIS_Time_Step_TextBox1)
        Me.TabPage_SpiceModel.Controls.Add(Me.IBIS_Offset_TextBox1)
        Me.TabPage_SpiceModel.Controls.Add(Me.Label47)
        Me.TabPage_SpiceModel.Controls.Add(Me.Label46)
        Me.TabPage_SpiceModel.Controls.Add(Me.Button2)
        Me.TabPage_SpiceModel.Controls.Add(Me.PictureBox_IBIS_2_Spice)
        Me.TabPage_SpiceModel.Controls.Add(Me.Label45)
        Me.TabPage_SpiceModel.Controls.Add(Me.ComboBox_IBIS_2_spice_ModelArt)
        Me.TabPage_SpiceModel.Controls.Add(Me.TextBox_IBIS_Modell_C_comp_Verhaeltnis)
        Me.TabPage_SpiceModel.Controls.Add(Me.Label44)
        Me.TabPage_SpiceModel.Controls.Add(Me.Modell_IBIS2Spice_Start_Btn)
        Me.TabPage_SpiceModel.Controls.Add(Me.TextBox_IBIS_Modell_Schaltfrequenz)
        Me.TabPage_SpiceModel.Controls.Add(Me.Model_IBIS2Spice_TextBox)
        Me.TabPage_SpiceModel.Controls.Add(Me.TextBox_IBIS_U_min_max_Clamp)
        Me.TabPage_SpiceModel.Controls.Add(Me.Label33)
        Me.TabPage_SpiceModel.Controls.Add(Me.Panel5)
        Me.TabPage_SpiceModel.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_SpiceModel.Name = "TabPage_SpiceModel"
        Me.TabPage_SpiceModel.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_SpiceModel.TabIndex = 9
        Me.TabPage_SpiceModel.Text = "Spice Model"
        Me.TabPage_SpiceModel.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(422, 108)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(35, 13)
        Me.Label50.TabIndex = 98
        Me.Label50.Text = "Rload"
        '
        'TextBox_IBIS_Modell_R_load
        '
        Me.TextBox_IBIS_Modell_R_load.Location = New System.Drawing.Point(463, 105)
        Me.TextBox_IBIS_Modell_R_load.Name = "TextBox_IBIS_Modell_R_load"
        Me.TextBox_IBIS_Modell_R_load.Size = New System.Drawing.Size(30, 20)
        Me.TextBox_IBIS_Modell_R_load.TabIndex = 97
        '
        'TextBox_IBIS_Modell_PWR_Supply
        '
        Me.TextBox_IBIS_Modell_PWR_Supply.Location = New System.Drawing.Point(350, 105)
        Me.TextBox_IBIS_Modell_PWR_Supply.Name = "TextBox_IBIS_Modell_PWR_Supply"
        Me.TextBox_IBIS_Modell_PWR_Supply.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_IBIS_Modell_PWR_Supply.TabIndex = 96
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(269, 109)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(68, 13)
        Me.Label49.TabIndex = 95
        Me.Label49.Text = "PWR Supply"
        '
        'IBIS_Modell_LT_Repeat_CheckBox1
        '
        Me.IBIS_Modell_LT_Repeat_CheckBox1.AutoSize = True
        Me.IBIS_Modell_LT_Repeat_CheckBox1.Checked = True
        Me.IBIS_Modell_LT_Repeat_CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IBIS_Modell_LT_Repeat_CheckBox1.Location = New System.Drawing.Point(633, 96)
        Me.IBIS_Modell_LT_Repeat_CheckBox1.Name = "IBIS_Modell_LT_Repeat_CheckBox1"
        Me.IBIS_Modell_LT_Repeat_CheckBox1.Size = New System.Drawing.Size(155, 17)
        Me.IBIS_Modell_LT_Repeat_CheckBox1.TabIndex = 94
        Me.IBIS_Modell_LT_Repeat_CheckBox1.Text = "use LTSpice repeat forever"
        Me.IBIS_Modell_LT_Repeat_CheckBox1.UseVisualStyleBackColor = True
        '
        'IBIS_Modell_PSpiceformatCheckBox1
        '
        Me.IBIS_Modell_PSpiceformatCheckBox1.AutoSize = True
        Me.IBIS_Modell_PSpiceformatCheckBox1.Location = New System.Drawing.Point(632, 66)
        Me.IBIS_Modell_PSpiceformatCheckBox1.Name = "IBIS_Modell_PSpiceformatCheckBox1"
        Me.IBIS_Modell_PSpiceformatCheckBox1.Size = New System.Drawing.Size(113, 17)
        Me.IBIS_Modell_PSpiceformatCheckBox1.TabIndex = 93
        Me.IBIS_Modell_PSpiceformatCheckBox1.Text = "use PSpice syntax"
        Me.IBIS_Modell_PSpiceformatCheckBox1.UseVisualStyleBackColor = True
        '
        'IBIS_Sim_Zeit_TextBox1
        '
        Me.IBIS_Sim_Zeit_TextBox1.Location = New System.Drawing.Point(550, 116)
        Me.IBIS_Sim_Zeit_TextBox1.Name = "IBIS_Sim_Zeit_TextBox1"
        Me.IBIS_Sim_Zeit_TextBox1.Size = New System.Drawing.Size(63, 20)
        Me.IBIS_Sim_Zeit_TextBox1.TabIndex = 82
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(499, 119)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(45, 13)
        Me.Label48.TabIndex = 81
        Me.Label48.Text = "Sim Zeit"
        '
        'IBIS_Time_Step_TextBox1
        '
        Me.IBIS_Time_Step_TextBox1.Location = New System.Drawing.Point(550, 90)
        Me.IBIS_Time_Step_TextBox1.Name = "IBIS_Time_Step_TextBox1"
        Me.IBIS_Time_Step_TextBox1.Size = New System.Drawing.Size(63, 20)
        Me.IBIS_Time_Step_TextBox1.TabIndex = 90
        Me.IBIS_Time_Step_TextBox1.Text = "1e-6"
        '
        'IBIS_Offset_TextBox1
        '
        Me.IBIS_Offset_TextBox1.Location = New System.Drawing.Point(550, 66)
        Me.IBIS_Offset_TextBox1.Name = "IBIS_Offset_TextBox1"
        Me.IBIS_Offset_TextBox1.Size = New System.Drawing.Size(69, 20)
        Me.IBIS_Offset_TextBox1.TabIndex = 92
        Me.IBIS_Offset_TextBox1.Text = "-5e-3"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(511, 70)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(33, 13)
        Me.Label47.TabIndex = 91
        Me.Label47.Text = "offset"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(511, 93)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(33, 13)
        Me.Label46.TabIndex = 90
        Me.Label46.Text = "t step"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(416, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 28)
        Me.Button2.TabIndex = 88
        Me.Button2.Text = "Model simple"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PictureBox_IBIS_2_Spice
        '
        Me.PictureBox_IBIS_2_Spice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox_IBIS_2_Spice.Location = New System.Drawing.Point(23, 142)
        Me.PictureBox_IBIS_2_Spice.Name = "PictureBox_IBIS_2_Spice"
        Me.PictureBox_IBIS_2_Spice.Size = New System.Drawing.Size(639, 297)
        Me.PictureBox_IBIS_2_Spice.TabIndex = 87
        Me.PictureBox_IBIS_2_Spice.TabStop = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(28, 109)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(131, 13)
        Me.Label45.TabIndex = 86
        Me.Label45.Text = "Ccomp uo /  Ccomp down"
        '
        'ComboBox_IBIS_2_spice_ModelArt
        '
        Me.ComboBox_IBIS_2_spice_ModelArt.FormattingEnabled = True
        Me.ComboBox_IBIS_2_spice_ModelArt.Items.AddRange(New Object() {"Spice simple", "Spice with Pull UP/Down and Clamp", "Spice Two Waveform Model"})
        Me.ComboBox_IBIS_2_spice_ModelArt.Location = New System.Drawing.Point(18, 17)
        Me.ComboBox_IBIS_2_spice_ModelArt.Name = "ComboBox_IBIS_2_spice_ModelArt"
        Me.ComboBox_IBIS_2_spice_ModelArt.Size = New System.Drawing.Size(304, 21)
        Me.ComboBox_IBIS_2_spice_ModelArt.TabIndex = 0
        Me.ComboBox_IBIS_2_spice_ModelArt.Text = "simple Spice"
        '
        'TextBox_IBIS_Modell_C_comp_Verhaeltnis
        '
        Me.TextBox_IBIS_Modell_C_comp_Verhaeltnis.Location = New System.Drawing.Point(172, 105)
        Me.TextBox_IBIS_Modell_C_comp_Verhaeltnis.Name = "TextBox_IBIS_Modell_C_comp_Verhaeltnis"
        Me.TextBox_IBIS_Modell_C_comp_Verhaeltnis.Size = New System.Drawing.Size(79, 20)
        Me.TextBox_IBIS_Modell_C_comp_Verhaeltnis.TabIndex = 85
        Me.TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text = "0.5"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(308, 73)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(29, 13)
        Me.Label44.TabIndex = 84
        Me.Label44.Text = "f[Hz]"
        '
        'Modell_IBIS2Spice_Start_Btn
        '
        Me.Modell_IBIS2Spice_Start_Btn.BackColor = System.Drawing.Color.White
        Me.Modell_IBIS2Spice_Start_Btn.BackgroundImage = CType(resources.GetObject("Modell_IBIS2Spice_Start_Btn.BackgroundImage"), System.Drawing.Image)
        Me.Modell_IBIS2Spice_Start_Btn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Modell_IBIS2Spice_Start_Btn.Location = New System.Drawing.Point(378, 8)
        Me.Modell_IBIS2Spice_Start_Btn.Name = "Modell_IBIS2Spice_Start_Btn"
        Me.Modell_IBIS2Spice_Start_Btn.Size = New System.Drawing.Size(32, 32)
        Me.Modell_IBIS2Spice_Start_Btn.TabIndex = 77
        Me.Modell_IBIS2Spice_Start_Btn.UseVisualStyleBackColor = False
        '
        'TextBox_IBIS_Modell_Schaltfrequenz
        '
        Me.TextBox_IBIS_Modell_Schaltfrequenz.Location = New System.Drawing.Point(350, 70)
        Me.TextBox_IBIS_Modell_Schaltfrequenz.Name = "TextBox_IBIS_Modell_Schaltfrequenz"
        Me.TextBox_IBIS_Modell_Schaltfrequenz.Size = New System.Drawing.Size(53, 20)
        Me.TextBox_IBIS_Modell_Schaltfrequenz.TabIndex = 83
        Me.TextBox_IBIS_Modell_Schaltfrequenz.Text = "50k"
        '
        'Model_IBIS2Spice_TextBox
        '
        Me.Model_IBIS2Spice_TextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Model_IBIS2Spice_TextBox.Location = New System.Drawing.Point(561, 10)
        Me.Model_IBIS2Spice_TextBox.Multiline = True
        Me.Model_IBIS2Spice_TextBox.Name = "Model_IBIS2Spice_TextBox"
        Me.Model_IBIS2Spice_TextBox.Size = New System.Drawing.Size(48, 28)
        Me.Model_IBIS2Spice_TextBox.TabIndex = 79
        Me.Model_IBIS2Spice_TextBox.Visible = False
        '
        'TextBox_IBIS_U_min_max_Clamp
        '
        Me.TextBox_IBIS_U_min_max_Clamp.Location = New System.Drawing.Point(172, 70)
        Me.TextBox_IBIS_U_min_max_Clamp.Name = "TextBox_IBIS_U_min_max_Clamp"
        Me.TextBox_IBIS_U_min_max_Clamp.Size = New System.Drawing.Size(79, 20)
        Me.TextBox_IBIS_U_min_max_Clamp.TabIndex = 82
        Me.TextBox_IBIS_U_min_max_Clamp.Text = "100"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(88, 74)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(71, 13)
        Me.Label33.TabIndex = 81
        Me.Label33.Text = "U[V] min/max"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel5.Location = New System.Drawing.Point(18, 48)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(644, 2)
        Me.Panel5.TabIndex = 78
        '
        'Panel_IBIS_Pin_Info
        '
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.TextBox_focus)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.ComboBox_IBIS_Model)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.GroupBox3)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.GroupBox2)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label4)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label3)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label2)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label1)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label_IBIS_Model)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label_IBIS_Pin)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label_IBIS_Signal)
        Me.Panel_IBIS_Pin_Info.Controls.Add(Me.Label_IBIS_Component)
        Me.Panel_IBIS_Pin_Info.Location = New System.Drawing.Point(25, 278)
        Me.Panel_IBIS_Pin_Info.Name = "Panel_IBIS_Pin_Info"
        Me.Panel_IBIS_Pin_Info.Size = New System.Drawing.Size(210, 88)
        Me.Panel_IBIS_Pin_Info.TabIndex = 79
        '
        'TextBox_focus
        '
        Me.TextBox_focus.Location = New System.Drawing.Point(533, 40)
        Me.TextBox_focus.Name = "TextBox_focus"
        Me.TextBox_focus.Size = New System.Drawing.Size(71, 20)
        Me.TextBox_focus.TabIndex = 89
        '
        'ComboBox_IBIS_Model
        '
        Me.ComboBox_IBIS_Model.FormattingEnabled = True
        Me.ComboBox_IBIS_Model.Location = New System.Drawing.Point(167, 99)
        Me.ComboBox_IBIS_Model.Name = "ComboBox_IBIS_Model"
        Me.ComboBox_IBIS_Model.Size = New System.Drawing.Size(75, 21)
        Me.ComboBox_IBIS_Model.TabIndex = 88
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Model_Info_V_Max_TXB)
        Me.GroupBox3.Controls.Add(Me.Model_Info_V_Typ_TXB)
        Me.GroupBox3.Controls.Add(Me.Model_Info_V_Min_TXB)
        Me.GroupBox3.Controls.Add(Me.Model_Info_C_Max_TXB)
        Me.GroupBox3.Controls.Add(Me.Model_Info_C_Typ_TXB)
        Me.GroupBox3.Controls.Add(Me.Model_Info_C_Min_TXB)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Location = New System.Drawing.Point(42, 341)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(563, 147)
        Me.GroupBox3.TabIndex = 87
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Model Info"
        '
        'Model_Info_V_Max_TXB
        '
        Me.Model_Info_V_Max_TXB.Location = New System.Drawing.Point(400, 92)
        Me.Model_Info_V_Max_TXB.Name = "Model_Info_V_Max_TXB"
        Me.Model_Info_V_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_V_Max_TXB.TabIndex = 11
        '
        'Model_Info_V_Typ_TXB
        '
        Me.Model_Info_V_Typ_TXB.Location = New System.Drawing.Point(260, 92)
        Me.Model_Info_V_Typ_TXB.Name = "Model_Info_V_Typ_TXB"
        Me.Model_Info_V_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_V_Typ_TXB.TabIndex = 10
        '
        'Model_Info_V_Min_TXB
        '
        Me.Model_Info_V_Min_TXB.Location = New System.Drawing.Point(120, 92)
        Me.Model_Info_V_Min_TXB.Name = "Model_Info_V_Min_TXB"
        Me.Model_Info_V_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_V_Min_TXB.TabIndex = 9
        '
        'Model_Info_C_Max_TXB
        '
        Me.Model_Info_C_Max_TXB.Location = New System.Drawing.Point(400, 60)
        Me.Model_Info_C_Max_TXB.Name = "Model_Info_C_Max_TXB"
        Me.Model_Info_C_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_C_Max_TXB.TabIndex = 8
        '
        'Model_Info_C_Typ_TXB
        '
        Me.Model_Info_C_Typ_TXB.Location = New System.Drawing.Point(260, 60)
        Me.Model_Info_C_Typ_TXB.Name = "Model_Info_C_Typ_TXB"
        Me.Model_Info_C_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_C_Typ_TXB.TabIndex = 7
        '
        'Model_Info_C_Min_TXB
        '
        Me.Model_Info_C_Min_TXB.Location = New System.Drawing.Point(120, 60)
        Me.Model_Info_C_Min_TXB.Name = "Model_Info_C_Min_TXB"
        Me.Model_Info_C_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_C_Min_TXB.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(437, 36)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(51, 13)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Maximum"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(307, 36)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Typ"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(159, 36)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(48, 13)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "Minimum"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(57, 95)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(43, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Voltage"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(36, 63)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(67, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Capacitance"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Pin_Info_C_Max_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_C_Typ_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_C_Min_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_L_Max_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_L_Typ_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_L_Min_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_R_Max_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_R_Typ_TXB)
        Me.GroupBox2.Controls.Add(Me.Pin_Info_R_Min_TXB)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(42, 133)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(563, 177)
        Me.GroupBox2.TabIndex = 86
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pin Info"
        '
        'Pin_Info_C_Max_TXB
        '
        Me.Pin_Info_C_Max_TXB.Location = New System.Drawing.Point(400, 124)
        Me.Pin_Info_C_Max_TXB.Name = "Pin_Info_C_Max_TXB"
        Me.Pin_Info_C_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_C_Max_TXB.TabIndex = 14
        '
        'Pin_Info_C_Typ_TXB
        '
        Me.Pin_Info_C_Typ_TXB.Location = New System.Drawing.Point(260, 124)
        Me.Pin_Info_C_Typ_TXB.Name = "Pin_Info_C_Typ_TXB"
        Me.Pin_Info_C_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_C_Typ_TXB.TabIndex = 13
        '
        'Pin_Info_C_Min_TXB
        '
        Me.Pin_Info_C_Min_TXB.Location = New System.Drawing.Point(120, 124)
        Me.Pin_Info_C_Min_TXB.Name = "Pin_Info_C_Min_TXB"
        Me.Pin_Info_C_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_C_Min_TXB.TabIndex = 12
        '
        'Pin_Info_L_Max_TXB
        '
        Me.Pin_Info_L_Max_TXB.Location = New System.Drawing.Point(400, 92)
        Me.Pin_Info_L_Max_TXB.Name = "Pin_Info_L_Max_TXB"
        Me.Pin_Info_L_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_L_Max_TXB.TabIndex = 11
        '
        'Pin_Info_L_Typ_TXB
        '
        Me.Pin_Info_L_Typ_TXB.Location = New System.Drawing.Point(260, 92)
        Me.Pin_Info_L_Typ_TXB.Name = "Pin_Info_L_Typ_TXB"
        Me.Pin_Info_L_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_L_Typ_TXB.TabIndex = 10
        '
        'Pin_Info_L_Min_TXB
        '
        Me.Pin_Info_L_Min_TXB.Location = New System.Drawing.Point(120, 92)
        Me.Pin_Info_L_Min_TXB.Name = "Pin_Info_L_Min_TXB"
        Me.Pin_Info_L_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_L_Min_TXB.TabIndex = 9
        '
        'Pin_Info_R_Max_TXB
        '
        Me.Pin_Info_R_Max_TXB.Location = New System.Drawing.Point(400, 60)
        Me.Pin_Info_R_Max_TXB.Name = "Pin_Info_R_Max_TXB"
        Me.Pin_Info_R_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_R_Max_TXB.TabIndex = 8
        '
        'Pin_Info_R_Typ_TXB
        '
        Me.Pin_Info_R_Typ_TXB.Location = New System.Drawing.Point(260, 60)
        Me.Pin_Info_R_Typ_TXB.Name = "Pin_Info_R_Typ_TXB"
        Me.Pin_Info_R_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_R_Typ_TXB.TabIndex = 7
        '
        'Pin_Info_R_Min_TXB
        '
        Me.Pin_Info_R_Min_TXB.Location = New System.Drawing.Point(120, 60)
        Me.Pin_Info_R_Min_TXB.Name = "Pin_Info_R_Min_TXB"
        Me.Pin_Info_R_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Pin_Info_R_Min_TXB.TabIndex = 6
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(437, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 13)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "Maximum"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(307, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(25, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Typ"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(159, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Minimum"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(29, 123)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(67, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Capacitance"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Inductance"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Resistance"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(95, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Model"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(109, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 84
        Me.Label3.Text = "Pin"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(95, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Signal"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(75, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Component"
        '
        'Label_IBIS_Model
        '
        Me.Label_IBIS_Model.AutoSize = True
        Me.Label_IBIS_Model.Location = New System.Drawing.Point(140, 102)
        Me.Label_IBIS_Model.Name = "Label_IBIS_Model"
        Me.Label_IBIS_Model.Size = New System.Drawing.Size(19, 13)
        Me.Label_IBIS_Model.TabIndex = 81
        Me.Label_IBIS_Model.Text = "----"
        '
        'Label_IBIS_Pin
        '
        Me.Label_IBIS_Pin.AutoSize = True
        Me.Label_IBIS_Pin.Location = New System.Drawing.Point(140, 72)
        Me.Label_IBIS_Pin.Name = "Label_IBIS_Pin"
        Me.Label_IBIS_Pin.Size = New System.Drawing.Size(19, 13)
        Me.Label_IBIS_Pin.TabIndex = 80
        Me.Label_IBIS_Pin.Text = "----"
        '
        'Label_IBIS_Signal
        '
        Me.Label_IBIS_Signal.AutoSize = True
        Me.Label_IBIS_Signal.Location = New System.Drawing.Point(140, 42)
        Me.Label_IBIS_Signal.Name = "Label_IBIS_Signal"
        Me.Label_IBIS_Signal.Size = New System.Drawing.Size(19, 13)
        Me.Label_IBIS_Signal.TabIndex = 79
        Me.Label_IBIS_Signal.Text = "----"
        '
        'Label_IBIS_Component
        '
        Me.Label_IBIS_Component.AutoSize = True
        Me.Label_IBIS_Component.Location = New System.Drawing.Point(140, 12)
        Me.Label_IBIS_Component.Name = "Label_IBIS_Component"
        Me.Label_IBIS_Component.Size = New System.Drawing.Size(19, 13)
        Me.Label_IBIS_Component.TabIndex = 78
        Me.Label_IBIS_Component.Text = "----"
        '
        'ToolStrip_IBIS_Modelle
        '
        Me.ToolStrip_IBIS_Modelle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_IBIS_File_open, Me.ToolStripSeparator9, Me.ToolStripButton_save_IBIS_or_SpiceModel, Me.ToolStripSeparator10, Me.ToolStripButton4, Me.ToolStripSeparator11, Me.ToolStripButton5})
        Me.ToolStrip_IBIS_Modelle.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_IBIS_Modelle.Name = "ToolStrip_IBIS_Modelle"
        Me.ToolStrip_IBIS_Modelle.Size = New System.Drawing.Size(86, 25)
        Me.ToolStrip_IBIS_Modelle.TabIndex = 75
        Me.ToolStrip_IBIS_Modelle.Text = "ToolStrip3"
        '
        'ToolStripButton_IBIS_File_open
        '
        Me.ToolStripButton_IBIS_File_open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_IBIS_File_open.Image = CType(resources.GetObject("ToolStripButton_IBIS_File_open.Image"), System.Drawing.Image)
        Me.ToolStripButton_IBIS_File_open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_IBIS_File_open.Name = "ToolStripButton_IBIS_File_open"
        Me.ToolStripButton_IBIS_File_open.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_IBIS_File_open.Text = "ToolStripButton1"
        Me.ToolStripButton_IBIS_File_open.ToolTipText = "open IBIS file"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_save_IBIS_or_SpiceModel
        '
        Me.ToolStripButton_save_IBIS_or_SpiceModel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_save_IBIS_or_SpiceModel.Image = CType(resources.GetObject("ToolStripButton_save_IBIS_or_SpiceModel.Image"), System.Drawing.Image)
        Me.ToolStripButton_save_IBIS_or_SpiceModel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_save_IBIS_or_SpiceModel.Name = "ToolStripButton_save_IBIS_or_SpiceModel"
        Me.ToolStripButton_save_IBIS_or_SpiceModel.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_save_IBIS_or_SpiceModel.Text = "ToolStripButton2"
        Me.ToolStripButton_save_IBIS_or_SpiceModel.ToolTipText = "save IBIS file"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Enabled = False
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton4.Text = "ToolStripButton2"
        Me.ToolStripButton4.ToolTipText = "settings"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton5.Text = "ToolStripButton3"
        Me.ToolStripButton5.ToolTipText = "help"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(808, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 20)
        Me.Button4.TabIndex = 61
        Me.Button4.Text = "Box debug.print"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(1029, 6)
        Me.TextBox10.Multiline = True
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox10.Size = New System.Drawing.Size(98, 19)
        Me.TextBox10.TabIndex = 60
        Me.TextBox10.Visible = False
        '
        'Modelle_Induktivitaet_Panel
        '
        Me.Modelle_Induktivitaet_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Modelle_Induktivitaet_Panel.Controls.Add(Me.Inductor_Core_Feerit_ToolStrip)
        Me.Modelle_Induktivitaet_Panel.Controls.Add(Me.TabControl_Induktivitaet_Kurven)
        Me.Modelle_Induktivitaet_Panel.Location = New System.Drawing.Point(11, 527)
        Me.Modelle_Induktivitaet_Panel.Name = "Modelle_Induktivitaet_Panel"
        Me.Modelle_Induktivitaet_Panel.Size = New System.Drawing.Size(76, 85)
        Me.Modelle_Induktivitaet_Panel.TabIndex = 1
        Me.Modelle_Induktivitaet_Panel.Visible = False
        '
        'Inductor_Core_Feerit_ToolStrip
        '
        Me.Inductor_Core_Feerit_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet, Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet, Me.ToolStripSeparator15, Me.ToolStripSeparator17, Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet, Me.ToolStripButton7, Me.ToolStripSeparator16, Me.induktor_ToolStripButton_settings, Me.induktor_ToolStripButton_help})
        Me.Inductor_Core_Feerit_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.Inductor_Core_Feerit_ToolStrip.Name = "Inductor_Core_Feerit_ToolStrip"
        Me.Inductor_Core_Feerit_ToolStrip.Size = New System.Drawing.Size(76, 25)
        Me.Inductor_Core_Feerit_ToolStrip.TabIndex = 76
        Me.Inductor_Core_Feerit_ToolStrip.Text = "ToolStrip3"
        '
        'induktor_ToolStripButton_open_XY_Data_File_Induktivitaet
        '
        Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.Image = CType(resources.GetObject("induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.Image"), System.Drawing.Image)
        Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.Name = "induktor_ToolStripButton_open_XY_Data_File_Induktivitaet"
        Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.Size = New System.Drawing.Size(23, 22)
        Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.Text = "ToolStripButton1"
        Me.induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.ToolTipText = "open complex mue xy data"
        '
        'induktor_ToolStripButton_open_z1p_File_Induktivitaet
        '
        Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet.Image = CType(resources.GetObject("induktor_ToolStripButton_open_z1p_File_Induktivitaet.Image"), System.Drawing.Image)
        Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet.Name = "induktor_ToolStripButton_open_z1p_File_Induktivitaet"
        Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet.Size = New System.Drawing.Size(23, 22)
        Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet.Text = "ToolStripButton3"
        Me.induktor_ToolStripButton_open_z1p_File_Induktivitaet.ToolTipText = "open z1p data"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 25)
        '
        'induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet
        '
        Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.Image = CType(resources.GetObject("induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.Image"), System.Drawing.Image)
        Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.Name = "induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet"
        Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.Size = New System.Drawing.Size(23, 20)
        Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.Text = "open_Material_Datenbank_Induktivitaet"
        Me.induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.ToolTipText = "open material database"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton7.Text = "ToolStripButton7"
        Me.ToolStripButton7.ToolTipText = "search parameter..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'induktor_ToolStripButton_settings
        '
        Me.induktor_ToolStripButton_settings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.induktor_ToolStripButton_settings.Enabled = False
        Me.induktor_ToolStripButton_settings.Image = CType(resources.GetObject("induktor_ToolStripButton_settings.Image"), System.Drawing.Image)
        Me.induktor_ToolStripButton_settings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.induktor_ToolStripButton_settings.Name = "induktor_ToolStripButton_settings"
        Me.induktor_ToolStripButton_settings.Size = New System.Drawing.Size(23, 20)
        Me.induktor_ToolStripButton_settings.Text = "ToolStripButton2"
        Me.induktor_ToolStripButton_settings.ToolTipText = "settings"
        '
        'induktor_ToolStripButton_help
        '
        Me.induktor_ToolStripButton_help.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.induktor_ToolStripButton_help.Image = CType(resources.GetObject("induktor_ToolStripButton_help.Image"), System.Drawing.Image)
        Me.induktor_ToolStripButton_help.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.induktor_ToolStripButton_help.Name = "induktor_ToolStripButton_help"
        Me.induktor_ToolStripButton_help.Size = New System.Drawing.Size(23, 20)
        Me.induktor_ToolStripButton_help.Text = "ToolStripButton3"
        Me.induktor_ToolStripButton_help.ToolTipText = "help"
        '
        'TabControl_Induktivitaet_Kurven
        '
        Me.TabControl_Induktivitaet_Kurven.Controls.Add(Me.TabPage_Spice_Model_from_permeability)
        Me.TabControl_Induktivitaet_Kurven.Controls.Add(Me.TabPage_Wave_Form_Induktivitaet_L_von_Strom)
        Me.TabControl_Induktivitaet_Kurven.Controls.Add(Me.TabPage_Spice_Model_Induktivitaet)
        Me.TabControl_Induktivitaet_Kurven.Location = New System.Drawing.Point(9, 35)
        Me.TabControl_Induktivitaet_Kurven.Name = "TabControl_Induktivitaet_Kurven"
        Me.TabControl_Induktivitaet_Kurven.SelectedIndex = 0
        Me.TabControl_Induktivitaet_Kurven.Size = New System.Drawing.Size(707, 416)
        Me.TabControl_Induktivitaet_Kurven.TabIndex = 77
        '
        'TabPage_Spice_Model_from_permeability
        '
        Me.TabPage_Spice_Model_from_permeability.Controls.Add(Me.Panel_for_Settings)
        Me.TabPage_Spice_Model_from_permeability.Controls.Add(Me.Panel_for_PictureBoxen)
        Me.TabPage_Spice_Model_from_permeability.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Spice_Model_from_permeability.Name = "TabPage_Spice_Model_from_permeability"
        Me.TabPage_Spice_Model_from_permeability.Size = New System.Drawing.Size(699, 390)
        Me.TabPage_Spice_Model_from_permeability.TabIndex = 3
        Me.TabPage_Spice_Model_from_permeability.Text = "RLCG- Model from complex permeability"
        Me.TabPage_Spice_Model_from_permeability.UseVisualStyleBackColor = True
        '
        'Panel_for_Settings
        '
        Me.Panel_for_Settings.BackColor = System.Drawing.Color.White
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox_Impedanz_Inductor_Phase)
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox_Impedanz_Inductor_Frequenz)
        Me.Panel_for_Settings.Controls.Add(Me.GroupBox_Impedanz_Inductor_Mag)
        Me.Panel_for_Settings.Location = New System.Drawing.Point(507, 25)
        Me.Panel_for_Settings.Name = "Panel_for_Settings"
        Me.Panel_for_Settings.Size = New System.Drawing.Size(179, 466)
        Me.Panel_for_Settings.TabIndex = 3
        '
        'GroupBox_Impedanz_Inductor_Phase
        '
        Me.GroupBox_Impedanz_Inductor_Phase.Controls.Add(Me.Label59)
        Me.GroupBox_Impedanz_Inductor_Phase.Controls.Add(Me.Label60)
        Me.GroupBox_Impedanz_Inductor_Phase.Controls.Add(Me.RadioButton_Log_Phase_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Phase.Controls.Add(Me.RadioButton_Lin_Phase_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Phase.Controls.Add(Me.TextBox_Phase_Max_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Phase.Controls.Add(Me.TextBox_Phase_Min_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Phase.Location = New System.Drawing.Point(11, 261)
        Me.GroupBox_Impedanz_Inductor_Phase.Name = "GroupBox_Impedanz_Inductor_Phase"
        Me.GroupBox_Impedanz_Inductor_Phase.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox_Impedanz_Inductor_Phase.TabIndex = 6
        Me.GroupBox_Impedanz_Inductor_Phase.TabStop = False
        Me.GroupBox_Impedanz_Inductor_Phase.Text = "Z[IM]"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(7, 64)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(26, 13)
        Me.Label59.TabIndex = 4
        Me.Label59.Text = "max"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(7, 38)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(23, 13)
        Me.Label60.TabIndex = 1
        Me.Label60.Text = "min"
        '
        'RadioButton_Log_Phase_Impedanz_Inductor
        '
        Me.RadioButton_Log_Phase_Impedanz_Inductor.AutoSize = True
        Me.RadioButton_Log_Phase_Impedanz_Inductor.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton_Log_Phase_Impedanz_Inductor.Name = "RadioButton_Log_Phase_Impedanz_Inductor"
        Me.RadioButton_Log_Phase_Impedanz_Inductor.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_Log_Phase_Impedanz_Inductor.TabIndex = 3
        Me.RadioButton_Log_Phase_Impedanz_Inductor.TabStop = True
        Me.RadioButton_Log_Phase_Impedanz_Inductor.Text = "log"
        Me.RadioButton_Log_Phase_Impedanz_Inductor.UseVisualStyleBackColor = True
        '
        'RadioButton_Lin_Phase_Impedanz_Inductor
        '
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.AutoSize = True
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.Checked = True
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.Name = "RadioButton_Lin_Phase_Impedanz_Inductor"
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.TabIndex = 2
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.TabStop = True
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.Text = "lin"
        Me.RadioButton_Lin_Phase_Impedanz_Inductor.UseVisualStyleBackColor = True
        '
        'TextBox_Phase_Max_Impedanz_Inductor
        '
        Me.TextBox_Phase_Max_Impedanz_Inductor.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Phase_Max_Impedanz_Inductor.Name = "TextBox_Phase_Max_Impedanz_Inductor"
        Me.TextBox_Phase_Max_Impedanz_Inductor.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Phase_Max_Impedanz_Inductor.TabIndex = 1
        Me.TextBox_Phase_Max_Impedanz_Inductor.Text = "200"
        '
        'TextBox_Phase_Min_Impedanz_Inductor
        '
        Me.TextBox_Phase_Min_Impedanz_Inductor.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Phase_Min_Impedanz_Inductor.Name = "TextBox_Phase_Min_Impedanz_Inductor"
        Me.TextBox_Phase_Min_Impedanz_Inductor.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Phase_Min_Impedanz_Inductor.TabIndex = 0
        Me.TextBox_Phase_Min_Impedanz_Inductor.Text = "0"
        '
        'GroupBox_Impedanz_Inductor_Frequenz
        '
        Me.GroupBox_Impedanz_Inductor_Frequenz.Controls.Add(Me.Label61)
        Me.GroupBox_Impedanz_Inductor_Frequenz.Controls.Add(Me.Label62)
        Me.GroupBox_Impedanz_Inductor_Frequenz.Controls.Add(Me.RadioButton_X_Achse_Log_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Frequenz.Controls.Add(Me.RadioButton_X_Achse_Lin_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Frequenz.Controls.Add(Me.TextBox_Frequenz_Max_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Frequenz.Controls.Add(Me.TextBox_Frequenz_Min_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Frequenz.Location = New System.Drawing.Point(11, 136)
        Me.GroupBox_Impedanz_Inductor_Frequenz.Name = "GroupBox_Impedanz_Inductor_Frequenz"
        Me.GroupBox_Impedanz_Inductor_Frequenz.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox_Impedanz_Inductor_Frequenz.TabIndex = 5
        Me.GroupBox_Impedanz_Inductor_Frequenz.TabStop = False
        Me.GroupBox_Impedanz_Inductor_Frequenz.Text = "Frequenz [MHz]"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(7, 64)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(26, 13)
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "max"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(7, 38)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(23, 13)
        Me.Label62.TabIndex = 1
        Me.Label62.Text = "min"
        '
        'RadioButton_X_Achse_Log_Impedanz_Inductor
        '
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.AutoSize = True
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.Checked = True
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.Name = "RadioButton_X_Achse_Log_Impedanz_Inductor"
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.TabIndex = 3
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.TabStop = True
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.Text = "log"
        Me.RadioButton_X_Achse_Log_Impedanz_Inductor.UseVisualStyleBackColor = True
        '
        'RadioButton_X_Achse_Lin_Impedanz_Inductor
        '
        Me.RadioButton_X_Achse_Lin_Impedanz_Inductor.AutoSize = True
        Me.RadioButton_X_Achse_Lin_Impedanz_Inductor.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton_X_Achse_Lin_Impedanz_Inductor.Name = "RadioButton_X_Achse_Lin_Impedanz_Inductor"
        Me.RadioButton_X_Achse_Lin_Impedanz_Inductor.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton_X_Achse_Lin_Impedanz_Inductor.TabIndex = 2
        Me.RadioButton_X_Achse_Lin_Impedanz_Inductor.Text = "lin"
        Me.RadioButton_X_Achse_Lin_Impedanz_Inductor.UseVisualStyleBackColor = True
        '
        'TextBox_Frequenz_Max_Impedanz_Inductor
        '
        Me.TextBox_Frequenz_Max_Impedanz_Inductor.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Frequenz_Max_Impedanz_Inductor.Name = "TextBox_Frequenz_Max_Impedanz_Inductor"
        Me.TextBox_Frequenz_Max_Impedanz_Inductor.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Frequenz_Max_Impedanz_Inductor.TabIndex = 1
        Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text = "1000"
        '
        'TextBox_Frequenz_Min_Impedanz_Inductor
        '
        Me.TextBox_Frequenz_Min_Impedanz_Inductor.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Frequenz_Min_Impedanz_Inductor.Name = "TextBox_Frequenz_Min_Impedanz_Inductor"
        Me.TextBox_Frequenz_Min_Impedanz_Inductor.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Frequenz_Min_Impedanz_Inductor.TabIndex = 0
        Me.TextBox_Frequenz_Min_Impedanz_Inductor.Text = "0.1"
        '
        'GroupBox_Impedanz_Inductor_Mag
        '
        Me.GroupBox_Impedanz_Inductor_Mag.Controls.Add(Me.Label63)
        Me.GroupBox_Impedanz_Inductor_Mag.Controls.Add(Me.Label64)
        Me.GroupBox_Impedanz_Inductor_Mag.Controls.Add(Me.RadioButton_log_Mag_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Mag.Controls.Add(Me.RadioButton_lin_Mag_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Mag.Controls.Add(Me.TextBox_Mag_Max_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Mag.Controls.Add(Me.TextBox_Mag_Min_Impedanz_Inductor)
        Me.GroupBox_Impedanz_Inductor_Mag.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox_Impedanz_Inductor_Mag.Name = "GroupBox_Impedanz_Inductor_Mag"
        Me.GroupBox_Impedanz_Inductor_Mag.Size = New System.Drawing.Size(150, 116)
        Me.GroupBox_Impedanz_Inductor_Mag.TabIndex = 0
        Me.GroupBox_Impedanz_Inductor_Mag.TabStop = False
        Me.GroupBox_Impedanz_Inductor_Mag.Text = "Z [RE]"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(7, 64)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(26, 13)
        Me.Label63.TabIndex = 4
        Me.Label63.Text = "max"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(7, 38)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(23, 13)
        Me.Label64.TabIndex = 1
        Me.Label64.Text = "min"
        '
        'RadioButton_log_Mag_Impedanz_Inductor
        '
        Me.RadioButton_log_Mag_Impedanz_Inductor.AutoSize = True
        Me.RadioButton_log_Mag_Impedanz_Inductor.Location = New System.Drawing.Point(105, 86)
        Me.RadioButton_log_Mag_Impedanz_Inductor.Name = "RadioButton_log_Mag_Impedanz_Inductor"
        Me.RadioButton_log_Mag_Impedanz_Inductor.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_log_Mag_Impedanz_Inductor.TabIndex = 3
        Me.RadioButton_log_Mag_Impedanz_Inductor.TabStop = True
        Me.RadioButton_log_Mag_Impedanz_Inductor.Text = "log"
        Me.RadioButton_log_Mag_Impedanz_Inductor.UseVisualStyleBackColor = True
        '
        'RadioButton_lin_Mag_Impedanz_Inductor
        '
        Me.RadioButton_lin_Mag_Impedanz_Inductor.AutoSize = True
        Me.RadioButton_lin_Mag_Impedanz_Inductor.Checked = True
        Me.RadioButton_lin_Mag_Impedanz_Inductor.Location = New System.Drawing.Point(48, 87)
        Me.RadioButton_lin_Mag_Impedanz_Inductor.Name = "RadioButton_lin_Mag_Impedanz_Inductor"
        Me.RadioButton_lin_Mag_Impedanz_Inductor.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton_lin_Mag_Impedanz_Inductor.TabIndex = 2
        Me.RadioButton_lin_Mag_Impedanz_Inductor.TabStop = True
        Me.RadioButton_lin_Mag_Impedanz_Inductor.Text = "lin"
        Me.RadioButton_lin_Mag_Impedanz_Inductor.UseVisualStyleBackColor = True
        '
        'TextBox_Mag_Max_Impedanz_Inductor
        '
        Me.TextBox_Mag_Max_Impedanz_Inductor.Location = New System.Drawing.Point(46, 57)
        Me.TextBox_Mag_Max_Impedanz_Inductor.Name = "TextBox_Mag_Max_Impedanz_Inductor"
        Me.TextBox_Mag_Max_Impedanz_Inductor.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Mag_Max_Impedanz_Inductor.TabIndex = 1
        Me.TextBox_Mag_Max_Impedanz_Inductor.Text = "200"
        '
        'TextBox_Mag_Min_Impedanz_Inductor
        '
        Me.TextBox_Mag_Min_Impedanz_Inductor.Location = New System.Drawing.Point(46, 31)
        Me.TextBox_Mag_Min_Impedanz_Inductor.Name = "TextBox_Mag_Min_Impedanz_Inductor"
        Me.TextBox_Mag_Min_Impedanz_Inductor.Size = New System.Drawing.Size(98, 20)
        Me.TextBox_Mag_Min_Impedanz_Inductor.TabIndex = 0
        Me.TextBox_Mag_Min_Impedanz_Inductor.Text = "0"
    End Sub

End Class
