Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_dBuV))
        Me.RadioButton_peak_TD_Sim.Text = "peak value, receiver results without phase"
        Me.RadioButton_peak_TD_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_qPeak_TD_Sim
        '
        Me.RadioButton_qPeak_TD_Sim.AutoSize = True
        Me.RadioButton_qPeak_TD_Sim.Location = New System.Drawing.Point(30, 111)
        Me.RadioButton_qPeak_TD_Sim.Name = "RadioButton_qPeak_TD_Sim"
        Me.RadioButton_qPeak_TD_Sim.Size = New System.Drawing.Size(252, 17)
        Me.RadioButton_qPeak_TD_Sim.TabIndex = 3
        Me.RadioButton_qPeak_TD_Sim.Text = "quasi peak value, receiver results without phase"
        Me.RadioButton_qPeak_TD_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_rms_TD_Sim
        '
        Me.RadioButton_rms_TD_Sim.AutoSize = True
        Me.RadioButton_rms_TD_Sim.Location = New System.Drawing.Point(30, 91)
        Me.RadioButton_rms_TD_Sim.Name = "RadioButton_rms_TD_Sim"
        Me.RadioButton_rms_TD_Sim.Size = New System.Drawing.Size(216, 17)
        Me.RadioButton_rms_TD_Sim.TabIndex = 2
        Me.RadioButton_rms_TD_Sim.Text = "rms value, receiver results without phase"
        Me.RadioButton_rms_TD_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_avg_TD_Sim
        '
        Me.RadioButton_avg_TD_Sim.AutoSize = True
        Me.RadioButton_avg_TD_Sim.Location = New System.Drawing.Point(30, 71)
        Me.RadioButton_avg_TD_Sim.Name = "RadioButton_avg_TD_Sim"
        Me.RadioButton_avg_TD_Sim.Size = New System.Drawing.Size(218, 17)
        Me.RadioButton_avg_TD_Sim.TabIndex = 1
        Me.RadioButton_avg_TD_Sim.Text = "avg value, receiver results without phase"
        Me.RadioButton_avg_TD_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_peak_TD_Sim_single_shot
        '
        Me.RadioButton_peak_TD_Sim_single_shot.AutoSize = True
        Me.RadioButton_peak_TD_Sim_single_shot.Checked = True
        Me.RadioButton_peak_TD_Sim_single_shot.Location = New System.Drawing.Point(30, 21)
        Me.RadioButton_peak_TD_Sim_single_shot.Name = "RadioButton_peak_TD_Sim_single_shot"
        Me.RadioButton_peak_TD_Sim_single_shot.Size = New System.Drawing.Size(194, 17)
        Me.RadioButton_peak_TD_Sim_single_shot.TabIndex = 0
        Me.RadioButton_peak_TD_Sim_single_shot.TabStop = True
        Me.RadioButton_peak_TD_Sim_single_shot.Text = "peak value, singele shot with phase"
        Me.RadioButton_peak_TD_Sim_single_shot.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.RadioButton6)
        Me.GroupBox19.Controls.Add(Me.RadioButton7)
        Me.GroupBox19.Controls.Add(Me.RadioButton14)
        Me.GroupBox19.Controls.Add(Me.RadioButton15)
        Me.GroupBox19.Controls.Add(Me.RadioButton16)
        Me.GroupBox19.Controls.Add(Me.RadioButton17)
        Me.GroupBox19.Location = New System.Drawing.Point(557, 35)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(239, 198)
        Me.GroupBox19.TabIndex = 40
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "reduce data with : "
        Me.GroupBox19.Visible = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(25, 143)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.Text = "logarithmic test"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(25, 119)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(120, 17)
        Me.RadioButton7.TabIndex = 4
        Me.RadioButton7.Text = "Calnotor Tellelia algo"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(25, 95)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(204, 17)
        Me.RadioButton14.TabIndex = 3
        Me.RadioButton14.Text = "logarithmic freqency step, without filter"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(25, 70)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(184, 17)
        Me.RadioButton15.TabIndex = 2
        Me.RadioButton15.Text = "linear freqency step, with min hold"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(25, 45)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(163, 17)
        Me.RadioButton16.TabIndex = 1
        Me.RadioButton16.Text = "linear freqency step, with avg"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Checked = True
        Me.RadioButton17.Location = New System.Drawing.Point(25, 20)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(187, 17)
        Me.RadioButton17.TabIndex = 0
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "linear freqency step, with max hold"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel24.Location = New System.Drawing.Point(10, 55)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(484, 2)
        Me.Panel24.TabIndex = 38
        '
        'f_Source_for_TD_simulation_export_Start_Button6
        '
        Me.f_Source_for_TD_simulation_export_Start_Button6.BackColor = System.Drawing.Color.White
        Me.f_Source_for_TD_simulation_export_Start_Button6.BackgroundImage = CType(resources.GetObject("f_Source_for_TD_simulation_export_Start_Button6.BackgroundImage"), System.Drawing.Image)
        Me.f_Source_for_TD_simulation_export_Start_Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.f_Source_for_TD_simulation_export_Start_Button6.Location = New System.Drawing.Point(38, 12)
        Me.f_Source_for_TD_simulation_export_Start_Button6.Name = "f_Source_for_TD_simulation_export_Start_Button6"
        Me.f_Source_for_TD_simulation_export_Start_Button6.Size = New System.Drawing.Size(32, 32)
        Me.f_Source_for_TD_simulation_export_Start_Button6.TabIndex = 24
        Me.f_Source_for_TD_simulation_export_Start_Button6.UseVisualStyleBackColor = False
        '
        'f_Source_for_AC_simulation
        '
        Me.f_Source_for_AC_simulation.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.f_Source_for_AC_simulation.Controls.Add(Me.GroupBox4)
        Me.f_Source_for_AC_simulation.Controls.Add(Me.GroupBox17)
        Me.f_Source_for_AC_simulation.Controls.Add(Me.Panel31)
        Me.f_Source_for_AC_simulation.Controls.Add(Me.f_Source_for_AC_simulation_export_Start_Button6)
        Me.f_Source_for_AC_simulation.Location = New System.Drawing.Point(160, 87)
        Me.f_Source_for_AC_simulation.Name = "f_Source_for_AC_simulation"
        Me.f_Source_for_AC_simulation.Size = New System.Drawing.Size(99, 64)
        Me.f_Source_for_AC_simulation.TabIndex = 43
        Me.f_Source_for_AC_simulation.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton_peak_AC_Sim)
        Me.GroupBox4.Controls.Add(Me.RadioButton_qPeak_AC_Sim)
        Me.GroupBox4.Controls.Add(Me.RadioButton_rms_AC_Sim)
        Me.GroupBox4.Controls.Add(Me.RadioButton_avg_AC_Sim)
        Me.GroupBox4.Controls.Add(Me.RadioButton_peak_AC_Sim_single_shot)
        Me.GroupBox4.Location = New System.Drawing.Point(40, 77)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(287, 149)
        Me.GroupBox4.TabIndex = 39
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "select value for export AC simulation :"
        '
        'RadioButton_peak_AC_Sim
        '
        Me.RadioButton_peak_AC_Sim.AutoSize = True
        Me.RadioButton_peak_AC_Sim.Location = New System.Drawing.Point(30, 51)
        Me.RadioButton_peak_AC_Sim.Name = "RadioButton_peak_AC_Sim"
        Me.RadioButton_peak_AC_Sim.Size = New System.Drawing.Size(224, 17)
        Me.RadioButton_peak_AC_Sim.TabIndex = 4
        Me.RadioButton_peak_AC_Sim.Text = "peak value, receiver results without phase"
        Me.RadioButton_peak_AC_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_qPeak_AC_Sim
        '
        Me.RadioButton_qPeak_AC_Sim.AutoSize = True
        Me.RadioButton_qPeak_AC_Sim.Location = New System.Drawing.Point(30, 111)
        Me.RadioButton_qPeak_AC_Sim.Name = "RadioButton_qPeak_AC_Sim"
        Me.RadioButton_qPeak_AC_Sim.Size = New System.Drawing.Size(252, 17)
        Me.RadioButton_qPeak_AC_Sim.TabIndex = 3
        Me.RadioButton_qPeak_AC_Sim.Text = "quasi peak value, receiver results without phase"
        Me.RadioButton_qPeak_AC_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_rms_AC_Sim
        '
        Me.RadioButton_rms_AC_Sim.AutoSize = True
        Me.RadioButton_rms_AC_Sim.Location = New System.Drawing.Point(30, 91)
        Me.RadioButton_rms_AC_Sim.Name = "RadioButton_rms_AC_Sim"
        Me.RadioButton_rms_AC_Sim.Size = New System.Drawing.Size(216, 17)
        Me.RadioButton_rms_AC_Sim.TabIndex = 2
        Me.RadioButton_rms_AC_Sim.Text = "rms value, receiver results without phase"
        Me.RadioButton_rms_AC_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_avg_AC_Sim
        '
        Me.RadioButton_avg_AC_Sim.AutoSize = True
        Me.RadioButton_avg_AC_Sim.Location = New System.Drawing.Point(30, 71)
        Me.RadioButton_avg_AC_Sim.Name = "RadioButton_avg_AC_Sim"
        Me.RadioButton_avg_AC_Sim.Size = New System.Drawing.Size(218, 17)
        Me.RadioButton_avg_AC_Sim.TabIndex = 1
        Me.RadioButton_avg_AC_Sim.Text = "avg value, receiver results without phase"
        Me.RadioButton_avg_AC_Sim.UseVisualStyleBackColor = True
        '
        'RadioButton_peak_AC_Sim_single_shot
        '
        Me.RadioButton_peak_AC_Sim_single_shot.AutoSize = True
        Me.RadioButton_peak_AC_Sim_single_shot.Checked = True
        Me.RadioButton_peak_AC_Sim_single_shot.Location = New System.Drawing.Point(30, 21)
        Me.RadioButton_peak_AC_Sim_single_shot.Name = "RadioButton_peak_AC_Sim_single_shot"
        Me.RadioButton_peak_AC_Sim_single_shot.Size = New System.Drawing.Size(194, 17)
        Me.RadioButton_peak_AC_Sim_single_shot.TabIndex = 0
        Me.RadioButton_peak_AC_Sim_single_shot.TabStop = True
        Me.RadioButton_peak_AC_Sim_single_shot.Text = "peak value, singele shot with phase"
        Me.RadioButton_peak_AC_Sim_single_shot.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.RadioButton8)
        Me.GroupBox17.Controls.Add(Me.RadioButton9)
        Me.GroupBox17.Controls.Add(Me.RadioButton10)
        Me.GroupBox17.Controls.Add(Me.RadioButton11)
        Me.GroupBox17.Controls.Add(Me.RadioButton12)
        Me.GroupBox17.Controls.Add(Me.RadioButton13)
        Me.GroupBox17.Location = New System.Drawing.Point(557, 35)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(239, 198)
        Me.GroupBox17.TabIndex = 40
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "reduce data with : "
        Me.GroupBox17.Visible = False
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(25, 143)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton8.TabIndex = 5
        Me.RadioButton8.Text = "logarithmic test"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(25, 119)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(120, 17)
        Me.RadioButton9.TabIndex = 4
        Me.RadioButton9.Text = "Calnotor Tellelia algo"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(25, 95)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(204, 17)
        Me.RadioButton10.TabIndex = 3
        Me.RadioButton10.Text = "logarithmic freqency step, without filter"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(25, 70)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(184, 17)
        Me.RadioButton11.TabIndex = 2
        Me.RadioButton11.Text = "linear freqency step, with min hold"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(25, 45)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(163, 17)
        Me.RadioButton12.TabIndex = 1
        Me.RadioButton12.Text = "linear freqency step, with avg"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Checked = True
        Me.RadioButton13.Location = New System.Drawing.Point(25, 20)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(187, 17)
        Me.RadioButton13.TabIndex = 0
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "linear freqency step, with max hold"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'Panel31
        '
        Me.Panel31.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel31.Location = New System.Drawing.Point(10, 55)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(484, 2)
        Me.Panel31.TabIndex = 38
        '
        'f_Source_for_AC_simulation_export_Start_Button6
        '
        Me.f_Source_for_AC_simulation_export_Start_Button6.BackColor = System.Drawing.Color.White
        Me.f_Source_for_AC_simulation_export_Start_Button6.BackgroundImage = CType(resources.GetObject("f_Source_for_AC_simulation_export_Start_Button6.BackgroundImage"), System.Drawing.Image)
        Me.f_Source_for_AC_simulation_export_Start_Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.f_Source_for_AC_simulation_export_Start_Button6.Location = New System.Drawing.Point(38, 12)
        Me.f_Source_for_AC_simulation_export_Start_Button6.Name = "f_Source_for_AC_simulation_export_Start_Button6"
        Me.f_Source_for_AC_simulation_export_Start_Button6.Size = New System.Drawing.Size(32, 32)
        Me.f_Source_for_AC_simulation_export_Start_Button6.TabIndex = 24
        Me.f_Source_for_AC_simulation_export_Start_Button6.UseVisualStyleBackColor = False
        '
        'Berechne_Damping_Panel
        '
        Me.Berechne_Damping_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Berechne_Damping_Panel.Controls.Add(Me.help_Berechne_Damping_Button)
        Me.Berechne_Damping_Panel.Controls.Add(Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton)
        Me.Berechne_Damping_Panel.Controls.Add(Me.calculate_damping_from_Limitline_for_rms_results_RadioButton)
        Me.Berechne_Damping_Panel.Controls.Add(Me.calculate_damping_from_Limitline_for_average_results_RadioButton)
        Me.Berechne_Damping_Panel.Controls.Add(Me.calculate_damping_from_Limitline_for_peak_results_RadioButton)
        Me.Berechne_Damping_Panel.Controls.Add(Me.calculate_damping_from_Limitline_RadioButton)
        Me.Berechne_Damping_Panel.Controls.Add(Me.Panel25)
        Me.Berechne_Damping_Panel.Controls.Add(Me.Berechne_Damping_Button)
        Me.Berechne_Damping_Panel.Location = New System.Drawing.Point(697, 313)
        Me.Berechne_Damping_Panel.Name = "Berechne_Damping_Panel"
        Me.Berechne_Damping_Panel.Size = New System.Drawing.Size(148, 36)
        Me.Berechne_Damping_Panel.TabIndex = 42
        Me.Berechne_Damping_Panel.Visible = False
        '
        'help_Berechne_Damping_Button
        '
        Me.help_Berechne_Damping_Button.BackColor = System.Drawing.Color.White
        Me.help_Berechne_Damping_Button.BackgroundImage = CType(resources.GetObject("help_Berechne_Damping_Button.BackgroundImage"), System.Drawing.Image)
        Me.help_Berechne_Damping_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.help_Berechne_Damping_Button.Location = New System.Drawing.Point(81, 12)
        Me.help_Berechne_Damping_Button.Name = "help_Berechne_Damping_Button"
        Me.help_Berechne_Damping_Button.Size = New System.Drawing.Size(32, 32)
        Me.help_Berechne_Damping_Button.TabIndex = 45
        Me.help_Berechne_Damping_Button.UseVisualStyleBackColor = False
        '
        'calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton
        '
        Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.AutoSize = True
        Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.Location = New System.Drawing.Point(50, 173)
        Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.Name = "calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton"
        Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.Size = New System.Drawing.Size(277, 17)
        Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.TabIndex = 44
        Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.Text = "calculate damping from Limitline for quasi peak results"
        Me.calculate_damping_from_Limitline_for_quasi_peak_results_RadioButton.UseVisualStyleBackColor = True
        '
        'calculate_damping_from_Limitline_for_rms_results_RadioButton
        '
        Me.calculate_damping_from_Limitline_for_rms_results_RadioButton.AutoSize = True
        Me.calculate_damping_from_Limitline_for_rms_results_RadioButton.Location = New System.Drawing.Point(50, 147)
        Me.calculate_damping_from_Limitline_for_rms_results_RadioButton.Name = "calculate_damping_from_Limitline_for_rms_results_RadioButton"
        Me.calculate_damping_from_Limitline_for_rms_results_RadioButton.Size = New System.Drawing.Size(241, 17)
        Me.calculate_damping_from_Limitline_for_rms_results_RadioButton.TabIndex = 43
        Me.calculate_damping_from_Limitline_for_rms_results_RadioButton.Text = "calculate damping from Limitline for rms results"
        Me.calculate_damping_from_Limitline_for_rms_results_RadioButton.UseVisualStyleBackColor = True
        '
        'calculate_damping_from_Limitline_for_average_results_RadioButton
        '
        Me.calculate_damping_from_Limitline_for_average_results_RadioButton.AutoSize = True
        Me.calculate_damping_from_Limitline_for_average_results_RadioButton.Location = New System.Drawing.Point(50, 122)
        Me.calculate_damping_from_Limitline_for_average_results_RadioButton.Name = "calculate_damping_from_Limitline_for_average_results_RadioButton"
        Me.calculate_damping_from_Limitline_for_average_results_RadioButton.Size = New System.Drawing.Size(264, 17)
        Me.calculate_damping_from_Limitline_for_average_results_RadioButton.TabIndex = 42
        Me.calculate_damping_from_Limitline_for_average_results_RadioButton.Text = "calculate damping from Limitline for average results"
        Me.calculate_damping_from_Limitline_for_average_results_RadioButton.UseVisualStyleBackColor = True
        '
        'calculate_damping_from_Limitline_for_peak_results_RadioButton
        '
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.AutoSize = True
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.Checked = True
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.Location = New System.Drawing.Point(50, 96)
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.Name = "calculate_damping_from_Limitline_for_peak_results_RadioButton"
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.Size = New System.Drawing.Size(249, 17)
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.TabIndex = 41
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.TabStop = True
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.Text = "calculate damping from Limitline for peak results"
        Me.calculate_damping_from_Limitline_for_peak_results_RadioButton.UseVisualStyleBackColor = True
        '
        'calculate_damping_from_Limitline_RadioButton
        '
        Me.calculate_damping_from_Limitline_RadioButton.AutoSize = True
        Me.calculate_damping_from_Limitline_RadioButton.Location = New System.Drawing.Point(50, 70)
        Me.calculate_damping_from_Limitline_RadioButton.Name = "calculate_damping_from_Limitline_RadioButton"
        Me.calculate_damping_from_Limitline_RadioButton.Size = New System.Drawing.Size(174, 17)
        Me.calculate_damping_from_Limitline_RadioButton.TabIndex = 40
        Me.calculate_damping_from_Limitline_RadioButton.Text = "calculate damping from Limitline"
        Me.calculate_damping_from_Limitline_RadioButton.UseVisualStyleBackColor = True
        Me.calculate_damping_from_Limitline_RadioButton.Visible = False
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel25.Location = New System.Drawing.Point(10, 55)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(484, 2)
        Me.Panel25.TabIndex = 39
        '
        'Berechne_Damping_Button
        '
        Me.Berechne_Damping_Button.BackColor = System.Drawing.Color.White
        Me.Berechne_Damping_Button.BackgroundImage = CType(resources.GetObject("Berechne_Damping_Button.BackgroundImage"), System.Drawing.Image)
        Me.Berechne_Damping_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Berechne_Damping_Button.Location = New System.Drawing.Point(38, 12)
        Me.Berechne_Damping_Button.Name = "Berechne_Damping_Button"
        Me.Berechne_Damping_Button.Size = New System.Drawing.Size(32, 32)
        Me.Berechne_Damping_Button.TabIndex = 32
        Me.Berechne_Damping_Button.UseVisualStyleBackColor = False
        '
        'repeat_Zeit_Signal_Panel5
        '
        Me.repeat_Zeit_Signal_Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.repeat_Zeit_Signal_Panel5.Controls.Add(Me.Label35)
        Me.repeat_Zeit_Signal_Panel5.Controls.Add(Me.repeat_Zeitsignal_TextBox)
        Me.repeat_Zeit_Signal_Panel5.Controls.Add(Me.Panel18)
        Me.repeat_Zeit_Signal_Panel5.Controls.Add(Me.Repeat_Zeit_Signal_Button1)
        Me.repeat_Zeit_Signal_Panel5.Location = New System.Drawing.Point(11, 261)
        Me.repeat_Zeit_Signal_Panel5.Name = "repeat_Zeit_Signal_Panel5"
        Me.repeat_Zeit_Signal_Panel5.Size = New System.Drawing.Size(106, 56)
        Me.repeat_Zeit_Signal_Panel5.TabIndex = 41
        Me.repeat_Zeit_Signal_Panel5.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(22, 93)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "repeat :"
        '
        'repeat_Zeitsignal_TextBox
        '
        Me.repeat_Zeitsignal_TextBox.Location = New System.Drawing.Point(71, 90)
        Me.repeat_Zeitsignal_TextBox.Name = "repeat_Zeitsignal_TextBox"
        Me.repeat_Zeitsignal_TextBox.Size = New System.Drawing.Size(94, 20)
        Me.repeat_Zeitsignal_TextBox.TabIndex = 0
        Me.repeat_Zeitsignal_TextBox.Text = "1"
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel18.Location = New System.Drawing.Point(10, 55)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(484, 2)
        Me.Panel18.TabIndex = 39
        '
        'Repeat_Zeit_Signal_Button1
        '
        Me.Repeat_Zeit_Signal_Button1.BackColor = System.Drawing.Color.White
        Me.Repeat_Zeit_Signal_Button1.BackgroundImage = CType(resources.GetObject("Repeat_Zeit_Signal_Button1.BackgroundImage"), System.Drawing.Image)
        Me.Repeat_Zeit_Signal_Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Repeat_Zeit_Signal_Button1.Location = New System.Drawing.Point(38, 12)
        Me.Repeat_Zeit_Signal_Button1.Name = "Repeat_Zeit_Signal_Button1"
        Me.Repeat_Zeit_Signal_Button1.Size = New System.Drawing.Size(32, 32)
        Me.Repeat_Zeit_Signal_Button1.TabIndex = 32
        Me.Repeat_Zeit_Signal_Button1.UseVisualStyleBackColor = False
        '
        'Knoten_Eigenschaften_Daten_Panel_Zeit
        '
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Label32)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Label40)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Label41)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Label76)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Label77)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Label79)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Controls.Add(Me.Label82)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Location = New System.Drawing.Point(707, 249)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Name = "Knoten_Eigenschaften_Daten_Panel_Zeit"
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Size = New System.Drawing.Size(80, 46)
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.TabIndex = 40
        Me.Knoten_Eigenschaften_Daten_Panel_Zeit.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.Location = New System.Drawing.Point(25, 75)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.TabIndex = 27
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_max.Text = "t step max : ---"
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.Location = New System.Drawing.Point(25, 135)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.Size = New System.Drawing.Size(79, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.TabIndex = 26
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_Daten_Punkte.Text = "Data points : ---"
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.Location = New System.Drawing.Point(25, 115)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.Size = New System.Drawing.Size(93, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.TabIndex = 25
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_max.Text = "Amplitude max : ---"
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.Location = New System.Drawing.Point(25, 95)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.Size = New System.Drawing.Size(90, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.TabIndex = 24
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_y_min.Text = "Amplitude min : ---"
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.Location = New System.Drawing.Point(50, 55)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.Size = New System.Drawing.Size(94, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.TabIndex = 23
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_f_max.Text = "max frequency : ---"
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.Location = New System.Drawing.Point(25, 35)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.Size = New System.Drawing.Size(70, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.TabIndex = 22
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten_T_Step_min.Text = "t step min : ---"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(335, 178)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(89, 13)
        Me.Label32.TabIndex = 20
        Me.Label32.Text = "Label_Array_Size"
        Me.Label32.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(337, 69)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 13)
        Me.Label40.TabIndex = 12
        Me.Label40.Text = "Pfad"
        Me.Label40.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(336, 40)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(28, 13)
        Me.Label41.TabIndex = 11
        Me.Label41.Text = "Text"
        Me.Label41.Visible = False
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(336, 153)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(20, 13)
        Me.Label76.TabIndex = 8
        Me.Label76.Text = "Art"
        Me.Label76.Visible = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(336, 126)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(38, 13)
        Me.Label77.TabIndex = 7
        Me.Label77.Text = "Stärke"
        Me.Label77.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(335, 97)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(34, 13)
        Me.Label79.TabIndex = 6
        Me.Label79.Text = "Farbe"
        Me.Label79.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten.Location = New System.Drawing.Point(11, 10)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten.Size = New System.Drawing.Size(101, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten.TabIndex = 2
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Daten.Text = "Time Properties :  ---"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(159, 218)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(191, 13)
        Me.Label82.TabIndex = 1
        Me.Label82.Text = "Ausgewaehlter_Knoten_Eigenschaften"
        Me.Label82.Visible = False
        '
        'Reduziere_Daren_Ergebniss_Panel
        '
        Me.Reduziere_Daren_Ergebniss_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Reduziere_Daren_Ergebniss_Panel.Controls.Add(Me.F_Bereich_Reduziere_Daten_Help_Button)
        Me.Reduziere_Daren_Ergebniss_Panel.Controls.Add(Me.GroupBox15)
        Me.Reduziere_Daren_Ergebniss_Panel.Controls.Add(Me.GroupBox16)
        Me.Reduziere_Daren_Ergebniss_Panel.Controls.Add(Me.reduziere_Daten_minHold_RadioButton)
        Me.Reduziere_Daren_Ergebniss_Panel.Controls.Add(Me.Panel15)
        Me.Reduziere_Daren_Ergebniss_Panel.Controls.Add(Me.Reduziere_Daren_Ergebniss_Start_Button)
        Me.Reduziere_Daren_Ergebniss_Panel.Controls.Add(Me.Label31)
        Me.Reduziere_Daren_Ergebniss_Panel.Location = New System.Drawing.Point(12, 72)
        Me.Reduziere_Daren_Ergebniss_Panel.Name = "Reduziere_Daren_Ergebniss_Panel"
        Me.Reduziere_Daren_Ergebniss_Panel.Size = New System.Drawing.Size(127, 72)
        Me.Reduziere_Daren_Ergebniss_Panel.TabIndex = 39
        Me.Reduziere_Daren_Ergebniss_Panel.Visible = False
        '
        'F_Bereich_Reduziere_Daten_Help_Button
        '
        Me.F_Bereich_Reduziere_Daten_Help_Button.BackColor = System.Drawing.Color.White
        Me.F_Bereich_Reduziere_Daten_Help_Button.BackgroundImage = CType(resources.GetObject("F_Bereich_Reduziere_Daten_Help_Button.BackgroundImage"), System.Drawing.Image)
        Me.F_Bereich_Reduziere_Daten_Help_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.F_Bereich_Reduziere_Daten_Help_Button.Location = New System.Drawing.Point(81, 12)
        Me.F_Bereich_Reduziere_Daten_Help_Button.Name = "F_Bereich_Reduziere_Daten_Help_Button"
        Me.F_Bereich_Reduziere_Daten_Help_Button.Size = New System.Drawing.Size(32, 32)
        Me.F_Bereich_Reduziere_Daten_Help_Button.TabIndex = 67
        Me.F_Bereich_Reduziere_Daten_Help_Button.UseVisualStyleBackColor = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Panel16)
        Me.GroupBox15.Location = New System.Drawing.Point(40, 77)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(511, 280)
        Me.GroupBox15.TabIndex = 39
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "reduce datal to :"
        '
        'Panel16
        '
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel16.Controls.Add(Me.TextBox_F_Start_for_reduce)
        Me.Panel16.Controls.Add(Me.Label85)
        Me.Panel16.Controls.Add(Me.Panel22)
        Me.Panel16.Controls.Add(Me.Behalte_F_Start_Stop_CheckBox)
        Me.Panel16.Controls.Add(Me.Label34)
        Me.Panel16.Controls.Add(Me.Label39)
        Me.Panel16.Controls.Add(Me.Label81)
        Me.Panel16.Controls.Add(Me.reduziere_Span_in_Punkten_TextBox)
        Me.Panel16.Controls.Add(Me.Log_reduziere_in_Punkten_TextBox)
        Me.Panel16.Controls.Add(Me.Label83)
        Me.Panel16.Controls.Add(Me.Lin_reduziere_in_Bereiche_TextBox)
        Me.Panel16.Controls.Add(Me.user_file_with_frequency_points_RadioButton)
        Me.Panel16.Controls.Add(Me.Label30)
        Me.Panel16.Controls.Add(Me.frequency_steps_Lin_Log_RadioButton)
        Me.Panel16.Controls.Add(Me.Label84)
        Me.Panel16.Controls.Add(Me.Lin_reduziere_in_Punkten_TextBox)
        Me.Panel16.Controls.Add(Me.Calnotor_Tellelia_algo_RadioButton)
        Me.Panel16.Controls.Add(Me.Panel20)
        Me.Panel16.Location = New System.Drawing.Point(10, 20)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(475, 256)
        Me.Panel16.TabIndex = 43
        '
        'TextBox_F_Start_for_reduce
        '
        Me.TextBox_F_Start_for_reduce.Location = New System.Drawing.Point(77, 223)
        Me.TextBox_F_Start_for_reduce.Name = "TextBox_F_Start_for_reduce"
        Me.TextBox_F_Start_for_reduce.Size = New System.Drawing.Size(49, 20)
        Me.TextBox_F_Start_for_reduce.TabIndex = 70
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(140, 228)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(169, 13)
        Me.Label85.TabIndex = 69
        Me.Label85.Text = "Start frequency for reducing [MHz]"
        '
        'Panel22
        '
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Location = New System.Drawing.Point(60, 191)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(2, 20)
        Me.Panel22.TabIndex = 68
        '
        'Behalte_F_Start_Stop_CheckBox
        '
        Me.Behalte_F_Start_Stop_CheckBox.AutoSize = True
        Me.Behalte_F_Start_Stop_CheckBox.Checked = True
        Me.Behalte_F_Start_Stop_CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Behalte_F_Start_Stop_CheckBox.Location = New System.Drawing.Point(79, 201)
        Me.Behalte_F_Start_Stop_CheckBox.Name = "Behalte_F_Start_Stop_CheckBox"
        Me.Behalte_F_Start_Stop_CheckBox.Size = New System.Drawing.Size(104, 17)
        Me.Behalte_F_Start_Stop_CheckBox.TabIndex = 67
        Me.Behalte_F_Start_Stop_CheckBox.Text = "keep f start/stop"
        Me.Behalte_F_Start_Stop_CheckBox.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(269, 163)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(93, 13)
        Me.Label34.TabIndex = 63
        Me.Label34.Text = "span in datapoints"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(39, 63)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 13)
        Me.Label39.TabIndex = 57
        Me.Label39.Text = "frequency log"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(187, 64)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(35, 13)
        Me.Label81.TabIndex = 58
        Me.Label81.Text = "points"
        '
        'reduziere_Span_in_Punkten_TextBox
        '
        Me.reduziere_Span_in_Punkten_TextBox.Location = New System.Drawing.Point(379, 157)
        Me.reduziere_Span_in_Punkten_TextBox.Name = "reduziere_Span_in_Punkten_TextBox"
        Me.reduziere_Span_in_Punkten_TextBox.Size = New System.Drawing.Size(46, 20)
        Me.reduziere_Span_in_Punkten_TextBox.TabIndex = 62
        Me.reduziere_Span_in_Punkten_TextBox.Text = "10"
        '
        'Log_reduziere_in_Punkten_TextBox
        '
        Me.Log_reduziere_in_Punkten_TextBox.Location = New System.Drawing.Point(133, 60)
        Me.Log_reduziere_in_Punkten_TextBox.Name = "Log_reduziere_in_Punkten_TextBox"
        Me.Log_reduziere_in_Punkten_TextBox.Size = New System.Drawing.Size(36, 20)
        Me.Log_reduziere_in_Punkten_TextBox.TabIndex = 56
        Me.Log_reduziere_in_Punkten_TextBox.Text = "0"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(39, 37)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(67, 13)
        Me.Label83.TabIndex = 53
        Me.Label83.Text = "frequency lin"
        '
        'Lin_reduziere_in_Bereiche_TextBox
        '
        Me.Lin_reduziere_in_Bereiche_TextBox.Location = New System.Drawing.Point(220, 159)
        Me.Lin_reduziere_in_Bereiche_TextBox.Name = "Lin_reduziere_in_Bereiche_TextBox"
        Me.Lin_reduziere_in_Bereiche_TextBox.Size = New System.Drawing.Size(36, 20)
        Me.Lin_reduziere_in_Bereiche_TextBox.TabIndex = 64
        Me.Lin_reduziere_in_Bereiche_TextBox.Text = "0"
        '
        'user_file_with_frequency_points_RadioButton
        '
        Me.user_file_with_frequency_points_RadioButton.AutoSize = True
        Me.user_file_with_frequency_points_RadioButton.Location = New System.Drawing.Point(29, 90)
        Me.user_file_with_frequency_points_RadioButton.Name = "user_file_with_frequency_points_RadioButton"
        Me.user_file_with_frequency_points_RadioButton.Size = New System.Drawing.Size(167, 17)
        Me.user_file_with_frequency_points_RadioButton.TabIndex = 52
        Me.user_file_with_frequency_points_RadioButton.Text = "user file with frequency  points"
        Me.user_file_with_frequency_points_RadioButton.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(169, 161)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 13)
        Me.Label30.TabIndex = 65
        Me.Label30.Text = "range"
        '
        'frequency_steps_Lin_Log_RadioButton
        '
        Me.frequency_steps_Lin_Log_RadioButton.AutoSize = True
        Me.frequency_steps_Lin_Log_RadioButton.Checked = True
        Me.frequency_steps_Lin_Log_RadioButton.Location = New System.Drawing.Point(29, 11)
        Me.frequency_steps_Lin_Log_RadioButton.Name = "frequency_steps_Lin_Log_RadioButton"
        Me.frequency_steps_Lin_Log_RadioButton.Size = New System.Drawing.Size(143, 17)
        Me.frequency_steps_Lin_Log_RadioButton.TabIndex = 54
        Me.frequency_steps_Lin_Log_RadioButton.TabStop = True
        Me.frequency_steps_Lin_Log_RadioButton.Text = "frequency points Lin/Log"
        Me.frequency_steps_Lin_Log_RadioButton.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(187, 38)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(35, 13)
        Me.Label84.TabIndex = 55
        Me.Label84.Text = "points"
        '
        'Lin_reduziere_in_Punkten_TextBox
        '
        Me.Lin_reduziere_in_Punkten_TextBox.Location = New System.Drawing.Point(133, 34)
        Me.Lin_reduziere_in_Punkten_TextBox.Name = "Lin_reduziere_in_Punkten_TextBox"
        Me.Lin_reduziere_in_Punkten_TextBox.Size = New System.Drawing.Size(33, 20)
        Me.Lin_reduziere_in_Punkten_TextBox.TabIndex = 51
        Me.Lin_reduziere_in_Punkten_TextBox.Text = "10"
        '
        'Calnotor_Tellelia_algo_RadioButton
        '
        Me.Calnotor_Tellelia_algo_RadioButton.AutoSize = True
        Me.Calnotor_Tellelia_algo_RadioButton.Location = New System.Drawing.Point(29, 172)
        Me.Calnotor_Tellelia_algo_RadioButton.Name = "Calnotor_Tellelia_algo_RadioButton"
        Me.Calnotor_Tellelia_algo_RadioButton.Size = New System.Drawing.Size(121, 17)
        Me.Calnotor_Tellelia_algo_RadioButton.TabIndex = 8
        Me.Calnotor_Tellelia_algo_RadioButton.Text = "Syterix Tellelia algo"
        Me.Calnotor_Tellelia_algo_RadioButton.UseVisualStyleBackColor = True
        '
        'Panel20
        '
        Me.Panel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel20.Controls.Add(Me.Label86)
        Me.Panel20.Controls.Add(Me.reduziere_Daten_Welvetia_test_Value_RadioButton)
        Me.Panel20.Controls.Add(Me.Resample_Split_Frequenz_TextBox4)
        Me.Panel20.Controls.Add(Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton)
        Me.Panel20.Controls.Add(Me.reduziere_Daten_maxHold_RadioButton)
        Me.Panel20.Location = New System.Drawing.Point(283, 12)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(172, 104)
        Me.Panel20.TabIndex = 6
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(136, 73)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(29, 13)
        Me.Label86.TabIndex = 72
        Me.Label86.Text = "MHz"
        '
        'reduziere_Daten_Welvetia_test_Value_RadioButton
        '
        Me.reduziere_Daten_Welvetia_test_Value_RadioButton.AutoSize = True
        Me.reduziere_Daten_Welvetia_test_Value_RadioButton.Location = New System.Drawing.Point(12, 42)
        Me.reduziere_Daten_Welvetia_test_Value_RadioButton.Name = "reduziere_Daten_Welvetia_test_Value_RadioButton"
        Me.reduziere_Daten_Welvetia_test_Value_RadioButton.Size = New System.Drawing.Size(75, 17)
        Me.reduziere_Daten_Welvetia_test_Value_RadioButton.TabIndex = 14
        Me.reduziere_Daten_Welvetia_test_Value_RadioButton.Text = "Welvetia Test"
        Me.reduziere_Daten_Welvetia_test_Value_RadioButton.UseVisualStyleBackColor = True
        '
        'Resample_Split_Frequenz_TextBox4
        '
        Me.Resample_Split_Frequenz_TextBox4.Location = New System.Drawing.Point(90, 66)
        Me.Resample_Split_Frequenz_TextBox4.Name = "Resample_Split_Frequenz_TextBox4"
        Me.Resample_Split_Frequenz_TextBox4.Size = New System.Drawing.Size(46, 20)
        Me.Resample_Split_Frequenz_TextBox4.TabIndex = 71
        Me.Resample_Split_Frequenz_TextBox4.Text = "1"
        '
        'reduziere_Daten_Welvetia_test_Value_Split_RadioButton
        '
        Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton.AutoSize = True
        Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton.Location = New System.Drawing.Point(13, 67)
        Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton.Name = "reduziere_Daten_Welvetia_test_Value_Split_RadioButton"
        Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton.Size = New System.Drawing.Size(74, 17)
        Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton.TabIndex = 13
        Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton.Text = "Welvetia Split"
        Me.reduziere_Daten_Welvetia_test_Value_Split_RadioButton.UseVisualStyleBackColor = True
        '
        'reduziere_Daten_maxHold_RadioButton
        '
        Me.reduziere_Daten_maxHold_RadioButton.AutoSize = True
        Me.reduziere_Daten_maxHold_RadioButton.Checked = True
        Me.reduziere_Daten_maxHold_RadioButton.Location = New System.Drawing.Point(12, 16)
        Me.reduziere_Daten_maxHold_RadioButton.Name = "reduziere_Daten_maxHold_RadioButton"
        Me.reduziere_Daten_maxHold_RadioButton.Size = New System.Drawing.Size(67, 17)
        Me.reduziere_Daten_maxHold_RadioButton.TabIndex = 10
        Me.reduziere_Daten_maxHold_RadioButton.TabStop = True
        Me.reduziere_Daten_maxHold_RadioButton.Text = "max hold"
        Me.reduziere_Daten_maxHold_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.LOG_STEP_RadioButton_Test)
        Me.GroupBox16.Controls.Add(Me.Calnotor_Tellelia_algo_RadioButton_)
        Me.GroupBox16.Controls.Add(Me.LOG_STEP_RadioButton)
        Me.GroupBox16.Controls.Add(Me.reduziere_Daten_min_hold_RadioButton)
        Me.GroupBox16.Controls.Add(Me.reduziere_Daten_avg_RadioButton)
        Me.GroupBox16.Controls.Add(Me.reduziere_Daten_max_hold_RadioButton)
        Me.GroupBox16.Location = New System.Drawing.Point(557, 35)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(239, 198)
        Me.GroupBox16.TabIndex = 40
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "reduce data with : "
        Me.GroupBox16.Visible = False
        '
        'LOG_STEP_RadioButton_Test
        '
        Me.LOG_STEP_RadioButton_Test.AutoSize = True
        Me.LOG_STEP_RadioButton_Test.Location = New System.Drawing.Point(25, 143)
        Me.LOG_STEP_RadioButton_Test.Name = "LOG_STEP_RadioButton_Test"
        Me.LOG_STEP_RadioButton_Test.Size = New System.Drawing.Size(95, 17)
        Me.LOG_STEP_RadioButton_Test.TabIndex = 5
        Me.LOG_STEP_RadioButton_Test.Text = "logarithmic test"
        Me.LOG_STEP_RadioButton_Test.UseVisualStyleBackColor = True
        '
        'Calnotor_Tellelia_algo_RadioButton_
        '
        Me.Calnotor_Tellelia_algo_RadioButton_.AutoSize = True
        Me.Calnotor_Tellelia_algo_RadioButton_.Location = New System.Drawing.Point(25, 119)
        Me.Calnotor_Tellelia_algo_RadioButton_.Name = "Calnotor_Tellelia_algo_RadioButton_"
        Me.Calnotor_Tellelia_algo_RadioButton_.Size = New System.Drawing.Size(120, 17)
        Me.Calnotor_Tellelia_algo_RadioButton_.TabIndex = 4
        Me.Calnotor_Tellelia_algo_RadioButton_.Text = "Calnotor Tellelia algo"
        Me.Calnotor_Tellelia_algo_RadioButton_.UseVisualStyleBackColor = True
        '
        'LOG_STEP_RadioButton
        '
        Me.LOG_STEP_RadioButton.AutoSize = True
        Me.LOG_STEP_RadioButton.Location = New System.Drawing.Point(25, 95)
        Me.LOG_STEP_RadioButton.Name = "LOG_STEP_RadioButton"
        Me.LOG_STEP_RadioButton.Size = New System.Drawing.Size(204, 17)
        Me.LOG_STEP_RadioButton.TabIndex = 3
        Me.LOG_STEP_RadioButton.Text = "logarithmic freqency step, without filter"
        Me.LOG_STEP_RadioButton.UseVisualStyleBackColor = True
        '
        'reduziere_Daten_min_hold_RadioButton
        '
        Me.reduziere_Daten_min_hold_RadioButton.AutoSize = True
        Me.reduziere_Daten_min_hold_RadioButton.Location = New System.Drawing.Point(25, 70)
        Me.reduziere_Daten_min_hold_RadioButton.Name = "reduziere_Daten_min_hold_RadioButton"
        Me.reduziere_Daten_min_hold_RadioButton.Size = New System.Drawing.Size(184, 17)
        Me.reduziere_Daten_min_hold_RadioButton.TabIndex = 2
        Me.reduziere_Daten_min_hold_RadioButton.Text = "linear freqency step, with min hold"
        Me.reduziere_Daten_min_hold_RadioButton.UseVisualStyleBackColor = True
        '
        'reduziere_Daten_avg_RadioButton
        '
        Me.reduziere_Daten_avg_RadioButton.AutoSize = True
        Me.reduziere_Daten_avg_RadioButton.Location = New System.Drawing.Point(25, 45)
        Me.reduziere_Daten_avg_RadioButton.Name = "reduziere_Daten_avg_RadioButton"
        Me.reduziere_Daten_avg_RadioButton.Size = New System.Drawing.Size(163, 17)
        Me.reduziere_Daten_avg_RadioButton.TabIndex = 1
        Me.reduziere_Daten_avg_RadioButton.Text = "linear freqency step, with avg"
        Me.reduziere_Daten_avg_RadioButton.UseVisualStyleBackColor = True
        '
        'reduziere_Daten_max_hold_RadioButton
        '
        Me.reduziere_Daten_max_hold_RadioButton.AutoSize = True
        Me.reduziere_Daten_max_hold_RadioButton.Checked = True
        Me.reduziere_Daten_max_hold_RadioButton.Location = New System.Drawing.Point(25, 20)
        Me.reduziere_Daten_max_hold_RadioButton.Name = "reduziere_Daten_max_hold_RadioButton"
        Me.reduziere_Daten_max_hold_RadioButton.Size = New System.Drawing.Size(187, 17)
        Me.reduziere_Daten_max_hold_RadioButton.TabIndex = 0
        Me.reduziere_Daten_max_hold_RadioButton.TabStop = True
        Me.reduziere_Daten_max_hold_RadioButton.Text = "linear freqency step, with max hold"
        Me.reduziere_Daten_max_hold_RadioButton.UseVisualStyleBackColor = True
        '
        'reduziere_Daten_minHold_RadioButton
        '
        Me.reduziere_Daten_minHold_RadioButton.AutoSize = True
        Me.reduziere_Daten_minHold_RadioButton.Location = New System.Drawing.Point(194, 20)
        Me.reduziere_Daten_minHold_RadioButton.Name = "reduziere_Daten_minHold_RadioButton"
        Me.reduziere_Daten_minHold_RadioButton.Size = New System.Drawing.Size(64, 17)
        Me.reduziere_Daten_minHold_RadioButton.TabIndex = 12
        Me.reduziere_Daten_minHold_RadioButton.Text = "min hold"
        Me.reduziere_Daten_minHold_RadioButton.UseVisualStyleBackColor = True
        Me.reduziere_Daten_minHold_RadioButton.Visible = False
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel15.Location = New System.Drawing.Point(10, 55)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(484, 2)
        Me.Panel15.TabIndex = 38
        '
        'Reduziere_Daren_Ergebniss_Start_Button
        '
        Me.Reduziere_Daren_Ergebniss_Start_Button.BackColor = System.Drawing.Color.White
        Me.Reduziere_Daren_Ergebniss_Start_Button.BackgroundImage = CType(resources.GetObject("Reduziere_Daren_Ergebniss_Start_Button.BackgroundImage"), System.Drawing.Image)
        Me.Reduziere_Daren_Ergebniss_Start_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Reduziere_Daren_Ergebniss_Start_Button.Location = New System.Drawing.Point(38, 12)
        Me.Reduziere_Daren_Ergebniss_Start_Button.Name = "Reduziere_Daren_Ergebniss_Start_Button"
        Me.Reduziere_Daren_Ergebniss_Start_Button.Size = New System.Drawing.Size(32, 32)
        Me.Reduziere_Daren_Ergebniss_Start_Button.TabIndex = 24
        Me.Reduziere_Daren_Ergebniss_Start_Button.UseVisualStyleBackColor = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(422, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(71, 13)
        Me.Label31.TabIndex = 66
        Me.Label31.Text = "Lin frequency"
        Me.Label31.Visible = False
        '
        're_Sample_Zeit_Daten_Panel5
        '
        Me.re_Sample_Zeit_Daten_Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.Panel11)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sampling_Label_pkt_aus_f)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sampling_Label_pkt)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sample_start_Button4)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sample_Label5)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.GroupBox_eigenschaften_Signal)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.Label78)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sample_RadioButton1)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sample_TextBox_eingabe_in_punkte)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sample_RadioButton2)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sample_Label4)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.re_sample_TextBox_eingabe_in_MHz)
        Me.re_Sample_Zeit_Daten_Panel5.Controls.Add(Me.Label80)
        Me.re_Sample_Zeit_Daten_Panel5.Location = New System.Drawing.Point(627, 188)
        Me.re_Sample_Zeit_Daten_Panel5.Name = "re_Sample_Zeit_Daten_Panel5"
        Me.re_Sample_Zeit_Daten_Panel5.Size = New System.Drawing.Size(94, 46)
        Me.re_Sample_Zeit_Daten_Panel5.TabIndex = 14
        Me.re_Sample_Zeit_Daten_Panel5.Visible = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel11.Location = New System.Drawing.Point(10, 55)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(484, 2)
        Me.Panel11.TabIndex = 39
        '
        're_sampling_Label_pkt_aus_f
        '
        Me.re_sampling_Label_pkt_aus_f.AutoSize = True
        Me.re_sampling_Label_pkt_aus_f.Location = New System.Drawing.Point(230, 218)
        Me.re_sampling_Label_pkt_aus_f.Name = "re_sampling_Label_pkt_aus_f"
        Me.re_sampling_Label_pkt_aus_f.Size = New System.Drawing.Size(39, 13)
        Me.re_sampling_Label_pkt_aus_f.TabIndex = 26
        Me.re_sampling_Label_pkt_aus_f.Text = "Label8"
        Me.re_sampling_Label_pkt_aus_f.Visible = False
        '
        're_sampling_Label_pkt
        '
        Me.re_sampling_Label_pkt.AutoSize = True
        Me.re_sampling_Label_pkt.Location = New System.Drawing.Point(230, 285)
        Me.re_sampling_Label_pkt.Name = "re_sampling_Label_pkt"
        Me.re_sampling_Label_pkt.Size = New System.Drawing.Size(39, 13)
        Me.re_sampling_Label_pkt.TabIndex = 27
        Me.re_sampling_Label_pkt.Text = "Label9"
        Me.re_sampling_Label_pkt.Visible = False
        '
        're_sample_start_Button4
        '
        Me.re_sample_start_Button4.BackgroundImage = CType(resources.GetObject("re_sample_start_Button4.BackgroundImage"), System.Drawing.Image)
        Me.re_sample_start_Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.re_sample_start_Button4.Location = New System.Drawing.Point(38, 12)
        Me.re_sample_start_Button4.Name = "re_sample_start_Button4"
        Me.re_sample_start_Button4.Size = New System.Drawing.Size(32, 32)
        Me.re_sample_start_Button4.TabIndex = 28
        Me.re_sample_start_Button4.UseVisualStyleBackColor = True
        '
        're_sample_Label5
        '
        Me.re_sample_Label5.AutoSize = True
        Me.re_sample_Label5.Location = New System.Drawing.Point(226, 262)
        Me.re_sample_Label5.Name = "re_sample_Label5"
        Me.re_sample_Label5.Size = New System.Drawing.Size(56, 13)
        Me.re_sample_Label5.TabIndex = 36
        Me.re_sample_Label5.Text = "=> --- MHz"
        '
        'GroupBox_eigenschaften_Signal
        '
        Me.GroupBox_eigenschaften_Signal.Controls.Add(Me.re_sample_Label_frequency_max)
        Me.GroupBox_eigenschaften_Signal.Controls.Add(Me.re_sample_Label_time_step_min)
        Me.GroupBox_eigenschaften_Signal.Controls.Add(Me.re_sample_Label3)
        Me.GroupBox_eigenschaften_Signal.Location = New System.Drawing.Point(19, 70)
        Me.GroupBox_eigenschaften_Signal.Name = "GroupBox_eigenschaften_Signal"
        Me.GroupBox_eigenschaften_Signal.Size = New System.Drawing.Size(333, 76)
        Me.GroupBox_eigenschaften_Signal.TabIndex = 37
    End Sub

End Class
