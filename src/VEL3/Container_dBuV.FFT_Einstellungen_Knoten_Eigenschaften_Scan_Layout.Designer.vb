Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_dBuV))
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.TabStop = True
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.Text = "user limit"
        Me.dBuV_Speicher_user_Limit_Max_RadioButton5.UseVisualStyleBackColor = True
        '
        'dBuV_Speicher_Memory_Max_RadioButton4
        '
        Me.dBuV_Speicher_Memory_Max_RadioButton4.AutoSize = True
        Me.dBuV_Speicher_Memory_Max_RadioButton4.Location = New System.Drawing.Point(6, 65)
        Me.dBuV_Speicher_Memory_Max_RadioButton4.Name = "dBuV_Speicher_Memory_Max_RadioButton4"
        Me.dBuV_Speicher_Memory_Max_RadioButton4.Size = New System.Drawing.Size(125, 17)
        Me.dBuV_Speicher_Memory_Max_RadioButton4.TabIndex = 1
        Me.dBuV_Speicher_Memory_Max_RadioButton4.Text = "limit from memory size"
        Me.dBuV_Speicher_Memory_Max_RadioButton4.UseVisualStyleBackColor = True
        '
        'dBuV_Speicher_Max_RadioButton3
        '
        Me.dBuV_Speicher_Max_RadioButton3.AutoSize = True
        Me.dBuV_Speicher_Max_RadioButton3.Checked = True
        Me.dBuV_Speicher_Max_RadioButton3.Location = New System.Drawing.Point(6, 19)
        Me.dBuV_Speicher_Max_RadioButton3.Name = "dBuV_Speicher_Max_RadioButton3"
        Me.dBuV_Speicher_Max_RadioButton3.Size = New System.Drawing.Size(85, 17)
        Me.dBuV_Speicher_Max_RadioButton3.TabIndex = 0
        Me.dBuV_Speicher_Max_RadioButton3.TabStop = True
        Me.dBuV_Speicher_Max_RadioButton3.Text = "limit is : 4  e6"
        Me.dBuV_Speicher_Max_RadioButton3.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.GroupBox13)
        Me.GroupBox11.Controls.Add(Me.dBuV_over_Sampling_fast_Algo_ComboBox2)
        Me.GroupBox11.Controls.Add(Me.Label38)
        Me.GroupBox11.Location = New System.Drawing.Point(39, 214)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(354, 93)
        Me.GroupBox11.TabIndex = 42
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "settings for fast algo"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.dBuV_over_Lap_fast_Algo_RadioButton1)
        Me.GroupBox13.Controls.Add(Me.dBuV_no_over_Lap_fast_Algo_RadioButton2)
        Me.GroupBox13.Location = New System.Drawing.Point(193, 15)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(149, 66)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "BW- window"
        '
        'dBuV_over_Lap_fast_Algo_RadioButton1
        '
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.AutoSize = True
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.Checked = True
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.Location = New System.Drawing.Point(26, 19)
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.Name = "dBuV_over_Lap_fast_Algo_RadioButton1"
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.Size = New System.Drawing.Size(60, 17)
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.TabIndex = 4
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.TabStop = True
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.Text = "overlap"
        Me.dBuV_over_Lap_fast_Algo_RadioButton1.UseVisualStyleBackColor = True
        '
        'dBuV_no_over_Lap_fast_Algo_RadioButton2
        '
        Me.dBuV_no_over_Lap_fast_Algo_RadioButton2.AutoSize = True
        Me.dBuV_no_over_Lap_fast_Algo_RadioButton2.Location = New System.Drawing.Point(26, 42)
        Me.dBuV_no_over_Lap_fast_Algo_RadioButton2.Name = "dBuV_no_over_Lap_fast_Algo_RadioButton2"
        Me.dBuV_no_over_Lap_fast_Algo_RadioButton2.Size = New System.Drawing.Size(75, 17)
        Me.dBuV_no_over_Lap_fast_Algo_RadioButton2.TabIndex = 5
        Me.dBuV_no_over_Lap_fast_Algo_RadioButton2.Text = "no overlap"
        Me.dBuV_no_over_Lap_fast_Algo_RadioButton2.UseVisualStyleBackColor = True
        '
        'dBuV_over_Sampling_fast_Algo_ComboBox2
        '
        Me.dBuV_over_Sampling_fast_Algo_ComboBox2.FormattingEnabled = True
        Me.dBuV_over_Sampling_fast_Algo_ComboBox2.Items.AddRange(New Object() {"2", "4", "8", "16", "32", "64", "128"})
        Me.dBuV_over_Sampling_fast_Algo_ComboBox2.Location = New System.Drawing.Point(101, 37)
        Me.dBuV_over_Sampling_fast_Algo_ComboBox2.Name = "dBuV_over_Sampling_fast_Algo_ComboBox2"
        Me.dBuV_over_Sampling_fast_Algo_ComboBox2.Size = New System.Drawing.Size(63, 21)
        Me.dBuV_over_Sampling_fast_Algo_ComboBox2.TabIndex = 3
        Me.dBuV_over_Sampling_fast_Algo_ComboBox2.Text = "2"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(23, 40)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(72, 13)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "over sampling"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.FFT_slow_parallel_CheckBox)
        Me.GroupBox10.Controls.Add(Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox)
        Me.GroupBox10.Controls.Add(Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox)
        Me.GroupBox10.Controls.Add(Me.qp_slow_CheckBox)
        Me.GroupBox10.Controls.Add(Me.dBuV_over_Sampling_slow_Algo_ComboBox1)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Location = New System.Drawing.Point(36, 65)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(354, 137)
        Me.GroupBox10.TabIndex = 41
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "settings for slow algo"
        '
        'FFT_slow_parallel_CheckBox
        '
        Me.FFT_slow_parallel_CheckBox.AutoSize = True
        Me.FFT_slow_parallel_CheckBox.Enabled = False
        Me.FFT_slow_parallel_CheckBox.Location = New System.Drawing.Point(26, 112)
        Me.FFT_slow_parallel_CheckBox.Name = "FFT_slow_parallel_CheckBox"
        Me.FFT_slow_parallel_CheckBox.Size = New System.Drawing.Size(113, 17)
        Me.FFT_slow_parallel_CheckBox.TabIndex = 5
        Me.FFT_slow_parallel_CheckBox.Text = "parallel calculation"
        Me.FFT_slow_parallel_CheckBox.UseVisualStyleBackColor = True
        '
        'dBuV_max_Fenster_der_BW_Begrenzung_TextBox
        '
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Enabled = False
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Location = New System.Drawing.Point(196, 55)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Name = "dBuV_max_Fenster_der_BW_Begrenzung_TextBox"
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.TabIndex = 4
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text = "5"
        '
        'dBuV_max_Fenster_der_BW_Begrenzung_CheckBox
        '
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.AutoSize = True
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Location = New System.Drawing.Point(26, 58)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Name = "dBuV_max_Fenster_der_BW_Begrenzung_CheckBox"
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Size = New System.Drawing.Size(150, 17)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.TabIndex = 3
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Text = "max Nr. Sampling Window"
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.UseVisualStyleBackColor = True
        '
        'qp_slow_CheckBox
        '
        Me.qp_slow_CheckBox.AutoSize = True
        Me.qp_slow_CheckBox.Location = New System.Drawing.Point(26, 86)
        Me.qp_slow_CheckBox.Name = "qp_slow_CheckBox"
        Me.qp_slow_CheckBox.Size = New System.Drawing.Size(154, 17)
        Me.qp_slow_CheckBox.TabIndex = 2
        Me.qp_slow_CheckBox.Text = "quasi peak on/off (test !!!!!)"
        Me.qp_slow_CheckBox.UseVisualStyleBackColor = True
        '
        'dBuV_over_Sampling_slow_Algo_ComboBox1
        '
        Me.dBuV_over_Sampling_slow_Algo_ComboBox1.FormattingEnabled = True
        Me.dBuV_over_Sampling_slow_Algo_ComboBox1.Items.AddRange(New Object() {"2", "4", "8", "16", "32", "64", "128"})
        Me.dBuV_over_Sampling_slow_Algo_ComboBox1.Location = New System.Drawing.Point(101, 25)
        Me.dBuV_over_Sampling_slow_Algo_ComboBox1.Name = "dBuV_over_Sampling_slow_Algo_ComboBox1"
        Me.dBuV_over_Sampling_slow_Algo_ComboBox1.Size = New System.Drawing.Size(63, 21)
        Me.dBuV_over_Sampling_slow_Algo_ComboBox1.TabIndex = 1
        Me.dBuV_over_Sampling_slow_Algo_ComboBox1.Text = "2"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(23, 28)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 13)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "over sampling"
        '
        'Knoten_Eigenschaften_Panel_Ergebnisse
        '
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.GroupBox14)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.GroupBox9)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.GroupBox8)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.GroupBox7)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Array_Size_dBuV_Ergebniss)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Pfad_der_Linie_dBuV_Ergebnisse)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Text_der_Linie_Ergebnisse)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Location = New System.Drawing.Point(11, 14)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Name = "Knoten_Eigenschaften_Panel_Ergebnisse"
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Size = New System.Drawing.Size(131, 44)
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.TabIndex = 7
        Me.Knoten_Eigenschaften_Panel_Ergebnisse.Visible = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.CbBox_Linien_Art_dBuV_Ergebnisse_rms)
        Me.GroupBox14.Controls.Add(Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_rms)
        Me.GroupBox14.Controls.Add(Me.Panel_Linien_Farbe_dBuV_Ergebnisse_rms)
        Me.GroupBox14.Controls.Add(Me.Label18)
        Me.GroupBox14.Controls.Add(Me.Label23)
        Me.GroupBox14.Controls.Add(Me.Label25)
        Me.GroupBox14.Location = New System.Drawing.Point(32, 358)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(199, 97)
        Me.GroupBox14.TabIndex = 27
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "rms value"
        '
        'CbBox_Linien_Art_dBuV_Ergebnisse_rms
        '
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_rms.FormattingEnabled = True
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_rms.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_rms.Location = New System.Drawing.Point(103, 68)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_rms.Name = "CbBox_Linien_Art_dBuV_Ergebnisse_rms"
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_rms.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_rms.TabIndex = 14
        '
        'CbBox_Linien_Staerke_dBuV_Ergebnisse_rms
        '
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.FormattingEnabled = True
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.Location = New System.Drawing.Point(104, 41)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.Name = "CbBox_Linien_Staerke_dBuV_Ergebnisse_rms"
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_rms.TabIndex = 13
        '
        'Panel_Linien_Farbe_dBuV_Ergebnisse_rms
        '
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_rms.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_rms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_rms.Location = New System.Drawing.Point(103, 16)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_rms.Name = "Panel_Linien_Farbe_dBuV_Ergebnisse_rms"
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_rms.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_rms.TabIndex = 15
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(26, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 13)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Line color"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(26, 47)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 13)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Line width"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(26, 71)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(50, 13)
        Me.Label25.TabIndex = 17
        Me.Label25.Text = "Line type"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak)
        Me.GroupBox9.Controls.Add(Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak)
        Me.GroupBox9.Controls.Add(Me.Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak)
        Me.GroupBox9.Controls.Add(Me.Label47)
        Me.GroupBox9.Controls.Add(Me.Label48)
        Me.GroupBox9.Controls.Add(Me.Label49)
        Me.GroupBox9.Location = New System.Drawing.Point(31, 243)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(199, 97)
        Me.GroupBox9.TabIndex = 26
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "quasi peak value"
        '
        'CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak
        '
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.FormattingEnabled = True
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.Location = New System.Drawing.Point(103, 68)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.Name = "CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak"
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_QuasiPeak.TabIndex = 14
        '
        'CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak
        '
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.FormattingEnabled = True
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.Location = New System.Drawing.Point(104, 41)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.Name = "CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak"
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_QuasiPeak.TabIndex = 13
        '
        'Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak
        '
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.Location = New System.Drawing.Point(103, 16)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.Name = "Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak"
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_QuasiPeak.TabIndex = 15
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(26, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 13)
        Me.Label47.TabIndex = 18
        Me.Label47.Text = "Line color"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(26, 47)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(55, 13)
        Me.Label48.TabIndex = 16
        Me.Label48.Text = "Line width"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(26, 71)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(50, 13)
        Me.Label49.TabIndex = 17
        Me.Label49.Text = "Line type"
        '
        'Label_Art_der_Linie_dBuV_Ergebnisse_dim2
        '
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2.AutoSize = True
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2.Location = New System.Drawing.Point(369, 162)
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2.Name = "Label_Art_der_Linie_dBuV_Ergebnisse_dim2"
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2.Size = New System.Drawing.Size(20, 13)
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2.TabIndex = 25
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2.Text = "Art"
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim2.Visible = False
        '
        'Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2
        '
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2.AutoSize = True
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2.Location = New System.Drawing.Point(369, 135)
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2.Name = "Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2"
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2.Size = New System.Drawing.Size(38, 13)
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2.TabIndex = 24
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2.Text = "Stärke"
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim2.Visible = False
        '
        'Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2
        '
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2.AutoSize = True
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2.Location = New System.Drawing.Point(368, 106)
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2.Name = "Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2"
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2.Size = New System.Drawing.Size(34, 13)
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2.TabIndex = 23
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2.Text = "Farbe"
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim2.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.CbBox_Linien_Art_dBuV_Ergebnisse_AVG)
        Me.GroupBox8.Controls.Add(Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG)
        Me.GroupBox8.Controls.Add(Me.Panel_Linien_Farbe_dBuV_Ergebnisse_AVG)
        Me.GroupBox8.Controls.Add(Me.Label44)
        Me.GroupBox8.Controls.Add(Me.Label45)
        Me.GroupBox8.Controls.Add(Me.Label46)
        Me.GroupBox8.Location = New System.Drawing.Point(31, 136)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(199, 97)
        Me.GroupBox8.TabIndex = 22
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "avg value"
        '
        'CbBox_Linien_Art_dBuV_Ergebnisse_AVG
        '
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_AVG.FormattingEnabled = True
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_AVG.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_AVG.Location = New System.Drawing.Point(103, 68)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_AVG.Name = "CbBox_Linien_Art_dBuV_Ergebnisse_AVG"
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_AVG.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_AVG.TabIndex = 14
        '
        'CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG
        '
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.FormattingEnabled = True
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.Location = New System.Drawing.Point(104, 41)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.Name = "CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG"
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_AVG.TabIndex = 13
        '
        'Panel_Linien_Farbe_dBuV_Ergebnisse_AVG
        '
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.Location = New System.Drawing.Point(103, 16)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.Name = "Panel_Linien_Farbe_dBuV_Ergebnisse_AVG"
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_AVG.TabIndex = 15
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(26, 22)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 13)
        Me.Label44.TabIndex = 18
        Me.Label44.Text = "Line color"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(26, 47)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(55, 13)
        Me.Label45.TabIndex = 16
        Me.Label45.Text = "Line width"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(26, 71)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(50, 13)
        Me.Label46.TabIndex = 17
        Me.Label46.Text = "Line type"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.CbBox_Linien_Art_dBuV_Ergebnisse_Peak)
        Me.GroupBox7.Controls.Add(Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak)
        Me.GroupBox7.Controls.Add(Me.Panel_Linien_Farbe_dBuV_Ergebnisse_Peak)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Location = New System.Drawing.Point(31, 33)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(199, 97)
        Me.GroupBox7.TabIndex = 21
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "peak value"
        '
        'CbBox_Linien_Art_dBuV_Ergebnisse_Peak
        '
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_Peak.FormattingEnabled = True
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_Peak.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_Peak.Location = New System.Drawing.Point(103, 68)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_Peak.Name = "CbBox_Linien_Art_dBuV_Ergebnisse_Peak"
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_Peak.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art_dBuV_Ergebnisse_Peak.TabIndex = 14
        '
        'CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak
        '
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.FormattingEnabled = True
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.Location = New System.Drawing.Point(104, 41)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.Name = "CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak"
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke_dBuV_Ergebnisse_Peak.TabIndex = 13
        '
        'Panel_Linien_Farbe_dBuV_Ergebnisse_Peak
        '
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.Location = New System.Drawing.Point(103, 16)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.Name = "Panel_Linien_Farbe_dBuV_Ergebnisse_Peak"
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe_dBuV_Ergebnisse_Peak.TabIndex = 15
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(26, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 13)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "Line color"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(26, 47)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 13)
        Me.Label28.TabIndex = 16
        Me.Label28.Text = "Line width"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(26, 71)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(50, 13)
        Me.Label27.TabIndex = 17
        Me.Label27.Text = "Line type"
        '
        'Label_Array_Size_dBuV_Ergebniss
        '
        Me.Label_Array_Size_dBuV_Ergebniss.AutoSize = True
        Me.Label_Array_Size_dBuV_Ergebniss.Location = New System.Drawing.Point(313, 187)
        Me.Label_Array_Size_dBuV_Ergebniss.Name = "Label_Array_Size_dBuV_Ergebniss"
        Me.Label_Array_Size_dBuV_Ergebniss.Size = New System.Drawing.Size(89, 13)
        Me.Label_Array_Size_dBuV_Ergebniss.TabIndex = 20
        Me.Label_Array_Size_dBuV_Ergebniss.Text = "Label_Array_Size"
        Me.Label_Array_Size_dBuV_Ergebniss.Visible = False
        '
        'Label_Pfad_der_Linie_dBuV_Ergebnisse
        '
        Me.Label_Pfad_der_Linie_dBuV_Ergebnisse.AutoSize = True
        Me.Label_Pfad_der_Linie_dBuV_Ergebnisse.Location = New System.Drawing.Point(315, 78)
        Me.Label_Pfad_der_Linie_dBuV_Ergebnisse.Name = "Label_Pfad_der_Linie_dBuV_Ergebnisse"
        Me.Label_Pfad_der_Linie_dBuV_Ergebnisse.Size = New System.Drawing.Size(29, 13)
        Me.Label_Pfad_der_Linie_dBuV_Ergebnisse.TabIndex = 12
        Me.Label_Pfad_der_Linie_dBuV_Ergebnisse.Text = "Pfad"
        Me.Label_Pfad_der_Linie_dBuV_Ergebnisse.Visible = False
        '
        'Label_Text_der_Linie_Ergebnisse
        '
        Me.Label_Text_der_Linie_Ergebnisse.AutoSize = True
        Me.Label_Text_der_Linie_Ergebnisse.Location = New System.Drawing.Point(314, 49)
        Me.Label_Text_der_Linie_Ergebnisse.Name = "Label_Text_der_Linie_Ergebnisse"
        Me.Label_Text_der_Linie_Ergebnisse.Size = New System.Drawing.Size(28, 13)
        Me.Label_Text_der_Linie_Ergebnisse.TabIndex = 11
        Me.Label_Text_der_Linie_Ergebnisse.Text = "Text"
        Me.Label_Text_der_Linie_Ergebnisse.Visible = False
        '
        'Label_Art_der_Linie_dBuV_Ergebnisse_dim1
        '
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1.AutoSize = True
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1.Location = New System.Drawing.Point(314, 162)
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1.Name = "Label_Art_der_Linie_dBuV_Ergebnisse_dim1"
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1.Size = New System.Drawing.Size(20, 13)
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1.TabIndex = 8
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1.Text = "Art"
        Me.Label_Art_der_Linie_dBuV_Ergebnisse_dim1.Visible = False
        '
        'Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1
        '
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1.AutoSize = True
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1.Location = New System.Drawing.Point(314, 135)
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1.Name = "Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1"
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1.Size = New System.Drawing.Size(38, 13)
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1.TabIndex = 7
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1.Text = "Stärke"
        Me.Label_Staerke_der_Linie_dBuV_Ergebnisse_dim1.Visible = False
        '
        'Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1
        '
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1.AutoSize = True
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1.Location = New System.Drawing.Point(313, 106)
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1.Name = "Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1"
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1.Size = New System.Drawing.Size(34, 13)
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1.TabIndex = 6
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1.Text = "Farbe"
        Me.Label_Farbe_der_Linie_dBuV_Ergebnisse_dim1.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse.Location = New System.Drawing.Point(11, 10)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse.Size = New System.Drawing.Size(82, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse.TabIndex = 2
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Ergebnisse.Text = "Curve Style :  ---"
        '
        'Knoten_Eigenschaften_Panel_Grenzwerte
        '
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label_Array_Size_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label19)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label20)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label21)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Panel_Linien_Farbe_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.CbBox_Linien_Art_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.CbBox_Linien_Staerke_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label_Pfad_der_Linie_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label_Text_der_Linie_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label_Art_der_Linie_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label_Staerke_der_Linie_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Label_Farbe_der_Linie_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Location = New System.Drawing.Point(709, 10)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Name = "Knoten_Eigenschaften_Panel_Grenzwerte"
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Size = New System.Drawing.Size(76, 28)
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.TabIndex = 6
        Me.Knoten_Eigenschaften_Panel_Grenzwerte.Visible = False
        '
        'Label_Array_Size_dBuV_Grenzwerte
        '
        Me.Label_Array_Size_dBuV_Grenzwerte.AutoSize = True
        Me.Label_Array_Size_dBuV_Grenzwerte.Location = New System.Drawing.Point(335, 178)
        Me.Label_Array_Size_dBuV_Grenzwerte.Name = "Label_Array_Size_dBuV_Grenzwerte"
        Me.Label_Array_Size_dBuV_Grenzwerte.Size = New System.Drawing.Size(89, 13)
        Me.Label_Array_Size_dBuV_Grenzwerte.TabIndex = 20
        Me.Label_Array_Size_dBuV_Grenzwerte.Text = "Label_Array_Size"
        Me.Label_Array_Size_dBuV_Grenzwerte.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(25, 35)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 13)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Line color"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(25, 84)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 13)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "Line type"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(25, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Line width"
        '
        'Panel_Linien_Farbe_dBuV_Grenzwerte
        '
        Me.Panel_Linien_Farbe_dBuV_Grenzwerte.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe_dBuV_Grenzwerte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe_dBuV_Grenzwerte.Location = New System.Drawing.Point(102, 29)
        Me.Panel_Linien_Farbe_dBuV_Grenzwerte.Name = "Panel_Linien_Farbe_dBuV_Grenzwerte"
        Me.Panel_Linien_Farbe_dBuV_Grenzwerte.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe_dBuV_Grenzwerte.TabIndex = 15
        '
        'CbBox_Linien_Art_dBuV_Grenzwerte
        '
        Me.CbBox_Linien_Art_dBuV_Grenzwerte.FormattingEnabled = True
        Me.CbBox_Linien_Art_dBuV_Grenzwerte.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art_dBuV_Grenzwerte.Location = New System.Drawing.Point(102, 81)
        Me.CbBox_Linien_Art_dBuV_Grenzwerte.Name = "CbBox_Linien_Art_dBuV_Grenzwerte"
        Me.CbBox_Linien_Art_dBuV_Grenzwerte.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art_dBuV_Grenzwerte.TabIndex = 14
        '
        'CbBox_Linien_Staerke_dBuV_Grenzwerte
        '
        Me.CbBox_Linien_Staerke_dBuV_Grenzwerte.FormattingEnabled = True
        Me.CbBox_Linien_Staerke_dBuV_Grenzwerte.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke_dBuV_Grenzwerte.Location = New System.Drawing.Point(103, 54)
        Me.CbBox_Linien_Staerke_dBuV_Grenzwerte.Name = "CbBox_Linien_Staerke_dBuV_Grenzwerte"
        Me.CbBox_Linien_Staerke_dBuV_Grenzwerte.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke_dBuV_Grenzwerte.TabIndex = 13
        '
        'Label_Pfad_der_Linie_dBuV_Grenzwerte
        '
        Me.Label_Pfad_der_Linie_dBuV_Grenzwerte.AutoSize = True
        Me.Label_Pfad_der_Linie_dBuV_Grenzwerte.Location = New System.Drawing.Point(337, 69)
        Me.Label_Pfad_der_Linie_dBuV_Grenzwerte.Name = "Label_Pfad_der_Linie_dBuV_Grenzwerte"
        Me.Label_Pfad_der_Linie_dBuV_Grenzwerte.Size = New System.Drawing.Size(29, 13)
        Me.Label_Pfad_der_Linie_dBuV_Grenzwerte.TabIndex = 12
        Me.Label_Pfad_der_Linie_dBuV_Grenzwerte.Text = "Pfad"
        Me.Label_Pfad_der_Linie_dBuV_Grenzwerte.Visible = False
        '
        'Label_Text_der_Linie_dBuV_Grenzwerte
        '
        Me.Label_Text_der_Linie_dBuV_Grenzwerte.AutoSize = True
        Me.Label_Text_der_Linie_dBuV_Grenzwerte.Location = New System.Drawing.Point(336, 40)
        Me.Label_Text_der_Linie_dBuV_Grenzwerte.Name = "Label_Text_der_Linie_dBuV_Grenzwerte"
        Me.Label_Text_der_Linie_dBuV_Grenzwerte.Size = New System.Drawing.Size(28, 13)
        Me.Label_Text_der_Linie_dBuV_Grenzwerte.TabIndex = 11
        Me.Label_Text_der_Linie_dBuV_Grenzwerte.Text = "Text"
        Me.Label_Text_der_Linie_dBuV_Grenzwerte.Visible = False
        '
        'Label_Art_der_Linie_dBuV_Grenzwerte
        '
        Me.Label_Art_der_Linie_dBuV_Grenzwerte.AutoSize = True
        Me.Label_Art_der_Linie_dBuV_Grenzwerte.Location = New System.Drawing.Point(336, 153)
        Me.Label_Art_der_Linie_dBuV_Grenzwerte.Name = "Label_Art_der_Linie_dBuV_Grenzwerte"
        Me.Label_Art_der_Linie_dBuV_Grenzwerte.Size = New System.Drawing.Size(20, 13)
        Me.Label_Art_der_Linie_dBuV_Grenzwerte.TabIndex = 8
        Me.Label_Art_der_Linie_dBuV_Grenzwerte.Text = "Art"
        Me.Label_Art_der_Linie_dBuV_Grenzwerte.Visible = False
        '
        'Label_Staerke_der_Linie_dBuV_Grenzwerte
        '
        Me.Label_Staerke_der_Linie_dBuV_Grenzwerte.AutoSize = True
        Me.Label_Staerke_der_Linie_dBuV_Grenzwerte.Location = New System.Drawing.Point(336, 126)
        Me.Label_Staerke_der_Linie_dBuV_Grenzwerte.Name = "Label_Staerke_der_Linie_dBuV_Grenzwerte"
        Me.Label_Staerke_der_Linie_dBuV_Grenzwerte.Size = New System.Drawing.Size(38, 13)
        Me.Label_Staerke_der_Linie_dBuV_Grenzwerte.TabIndex = 7
        Me.Label_Staerke_der_Linie_dBuV_Grenzwerte.Text = "Stärke"
        Me.Label_Staerke_der_Linie_dBuV_Grenzwerte.Visible = False
        '
        'Label_Farbe_der_Linie_dBuV_Grenzwerte
        '
        Me.Label_Farbe_der_Linie_dBuV_Grenzwerte.AutoSize = True
        Me.Label_Farbe_der_Linie_dBuV_Grenzwerte.Location = New System.Drawing.Point(335, 97)
        Me.Label_Farbe_der_Linie_dBuV_Grenzwerte.Name = "Label_Farbe_der_Linie_dBuV_Grenzwerte"
        Me.Label_Farbe_der_Linie_dBuV_Grenzwerte.Size = New System.Drawing.Size(34, 13)
        Me.Label_Farbe_der_Linie_dBuV_Grenzwerte.TabIndex = 6
        Me.Label_Farbe_der_Linie_dBuV_Grenzwerte.Text = "Farbe"
        Me.Label_Farbe_der_Linie_dBuV_Grenzwerte.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte.Location = New System.Drawing.Point(11, 10)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte.Size = New System.Drawing.Size(82, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte.TabIndex = 2
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte.Text = "Curve Style :  ---"
        '
        'Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte
        '
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte.Location = New System.Drawing.Point(159, 218)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte.Name = "Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte.Size = New System.Drawing.Size(191, 13)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte.TabIndex = 1
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte.Text = "Ausgewaehlter_Knoten_Eigenschaften"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Grenzwerte.Visible = False
        '
        'Knoten_Eigenschaften_Panel_Zeit
        '
        Me.Knoten_Eigenschaften_Panel_Zeit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label_Array_Size_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label22)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label14)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label11)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label10)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Panel_Linien_Farbe_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.CbBox_Linien_Art_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.CbBox_Linien_Staerke_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label_Pfad_der_Linie_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label_Text_der_Linie_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label12)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label13)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label_Art_der_Linie_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label_Staerke_der_Linie_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label_Farbe_der_Linie_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label9)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label8)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Label7)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Controls.Add(Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit)
        Me.Knoten_Eigenschaften_Panel_Zeit.Location = New System.Drawing.Point(679, 370)
        Me.Knoten_Eigenschaften_Panel_Zeit.Name = "Knoten_Eigenschaften_Panel_Zeit"
        Me.Knoten_Eigenschaften_Panel_Zeit.Size = New System.Drawing.Size(60, 26)
        Me.Knoten_Eigenschaften_Panel_Zeit.TabIndex = 5
        Me.Knoten_Eigenschaften_Panel_Zeit.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.Location = New System.Drawing.Point(11, 116)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.Size = New System.Drawing.Size(58, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.TabIndex = 21
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.Text = "t step min :"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.Visible = False
        '
        'Label_Array_Size_dBuV_Zeit
        '
        Me.Label_Array_Size_dBuV_Zeit.AutoSize = True
        Me.Label_Array_Size_dBuV_Zeit.Location = New System.Drawing.Point(335, 215)
        Me.Label_Array_Size_dBuV_Zeit.Name = "Label_Array_Size_dBuV_Zeit"
        Me.Label_Array_Size_dBuV_Zeit.Size = New System.Drawing.Size(89, 13)
        Me.Label_Array_Size_dBuV_Zeit.TabIndex = 20
        Me.Label_Array_Size_dBuV_Zeit.Text = "Label_Array_Size"
        Me.Label_Array_Size_dBuV_Zeit.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(251, 215)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 13)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "Array_Größe :"
        Me.Label22.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(25, 35)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Line color"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(25, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Line type"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(25, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Line width"
        '
        'Panel_Linien_Farbe_dBuV_Zeit
        '
        Me.Panel_Linien_Farbe_dBuV_Zeit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_Linien_Farbe_dBuV_Zeit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Linien_Farbe_dBuV_Zeit.Location = New System.Drawing.Point(102, 29)
        Me.Panel_Linien_Farbe_dBuV_Zeit.Name = "Panel_Linien_Farbe_dBuV_Zeit"
        Me.Panel_Linien_Farbe_dBuV_Zeit.Size = New System.Drawing.Size(74, 20)
        Me.Panel_Linien_Farbe_dBuV_Zeit.TabIndex = 15
        '
        'CbBox_Linien_Art_dBuV_Zeit
        '
        Me.CbBox_Linien_Art_dBuV_Zeit.FormattingEnabled = True
        Me.CbBox_Linien_Art_dBuV_Zeit.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.CbBox_Linien_Art_dBuV_Zeit.Location = New System.Drawing.Point(102, 81)
        Me.CbBox_Linien_Art_dBuV_Zeit.Name = "CbBox_Linien_Art_dBuV_Zeit"
        Me.CbBox_Linien_Art_dBuV_Zeit.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Art_dBuV_Zeit.TabIndex = 14
        '
        'CbBox_Linien_Staerke_dBuV_Zeit
        '
        Me.CbBox_Linien_Staerke_dBuV_Zeit.FormattingEnabled = True
        Me.CbBox_Linien_Staerke_dBuV_Zeit.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CbBox_Linien_Staerke_dBuV_Zeit.Location = New System.Drawing.Point(103, 54)
        Me.CbBox_Linien_Staerke_dBuV_Zeit.Name = "CbBox_Linien_Staerke_dBuV_Zeit"
        Me.CbBox_Linien_Staerke_dBuV_Zeit.Size = New System.Drawing.Size(73, 21)
        Me.CbBox_Linien_Staerke_dBuV_Zeit.TabIndex = 13
        '
        'Label_Pfad_der_Linie_dBuV_Zeit
        '
        Me.Label_Pfad_der_Linie_dBuV_Zeit.AutoSize = True
        Me.Label_Pfad_der_Linie_dBuV_Zeit.Location = New System.Drawing.Point(337, 106)
        Me.Label_Pfad_der_Linie_dBuV_Zeit.Name = "Label_Pfad_der_Linie_dBuV_Zeit"
        Me.Label_Pfad_der_Linie_dBuV_Zeit.Size = New System.Drawing.Size(29, 13)
        Me.Label_Pfad_der_Linie_dBuV_Zeit.TabIndex = 12
        Me.Label_Pfad_der_Linie_dBuV_Zeit.Text = "Pfad"
        Me.Label_Pfad_der_Linie_dBuV_Zeit.Visible = False
        '
        'Label_Text_der_Linie_dBuV_Zeit
        '
        Me.Label_Text_der_Linie_dBuV_Zeit.AutoSize = True
        Me.Label_Text_der_Linie_dBuV_Zeit.Location = New System.Drawing.Point(336, 77)
        Me.Label_Text_der_Linie_dBuV_Zeit.Name = "Label_Text_der_Linie_dBuV_Zeit"
        Me.Label_Text_der_Linie_dBuV_Zeit.Size = New System.Drawing.Size(28, 13)
        Me.Label_Text_der_Linie_dBuV_Zeit.TabIndex = 11
        Me.Label_Text_der_Linie_dBuV_Zeit.Text = "Text"
        Me.Label_Text_der_Linie_dBuV_Zeit.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(294, 106)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Pfad : "
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(293, 77)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Text : "
        Me.Label13.Visible = False
        '
        'Label_Art_der_Linie_dBuV_Zeit
        '
        Me.Label_Art_der_Linie_dBuV_Zeit.AutoSize = True
        Me.Label_Art_der_Linie_dBuV_Zeit.Location = New System.Drawing.Point(336, 190)
        Me.Label_Art_der_Linie_dBuV_Zeit.Name = "Label_Art_der_Linie_dBuV_Zeit"
        Me.Label_Art_der_Linie_dBuV_Zeit.Size = New System.Drawing.Size(20, 13)
        Me.Label_Art_der_Linie_dBuV_Zeit.TabIndex = 8
        Me.Label_Art_der_Linie_dBuV_Zeit.Text = "Art"
        Me.Label_Art_der_Linie_dBuV_Zeit.Visible = False
        '
        'Label_Staerke_der_Linie_dBuV_Zeit
        '
        Me.Label_Staerke_der_Linie_dBuV_Zeit.AutoSize = True
        Me.Label_Staerke_der_Linie_dBuV_Zeit.Location = New System.Drawing.Point(336, 163)
        Me.Label_Staerke_der_Linie_dBuV_Zeit.Name = "Label_Staerke_der_Linie_dBuV_Zeit"
        Me.Label_Staerke_der_Linie_dBuV_Zeit.Size = New System.Drawing.Size(38, 13)
        Me.Label_Staerke_der_Linie_dBuV_Zeit.TabIndex = 7
        Me.Label_Staerke_der_Linie_dBuV_Zeit.Text = "Stärke"
        Me.Label_Staerke_der_Linie_dBuV_Zeit.Visible = False
        '
        'Label_Farbe_der_Linie_dBuV_Zeit
        '
        Me.Label_Farbe_der_Linie_dBuV_Zeit.AutoSize = True
        Me.Label_Farbe_der_Linie_dBuV_Zeit.Location = New System.Drawing.Point(335, 134)
        Me.Label_Farbe_der_Linie_dBuV_Zeit.Name = "Label_Farbe_der_Linie_dBuV_Zeit"
        Me.Label_Farbe_der_Linie_dBuV_Zeit.Size = New System.Drawing.Size(34, 13)
        Me.Label_Farbe_der_Linie_dBuV_Zeit.TabIndex = 6
        Me.Label_Farbe_der_Linie_dBuV_Zeit.Text = "Farbe"
        Me.Label_Farbe_der_Linie_dBuV_Zeit.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(293, 190)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Art : "
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(293, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Stärke : "
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(292, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Farbe:"
        Me.Label7.Visible = False
        '
        'Lbl_Ausgewaehlter_Knoten_dBuV_Zeit
        '
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.Location = New System.Drawing.Point(11, 10)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.Name = "Lbl_Ausgewaehlter_Knoten_dBuV_Zeit"
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.Size = New System.Drawing.Size(82, 13)
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.TabIndex = 2
        Me.Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.Text = "Curve Style :  ---"
        '
        'Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit
        '
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.AutoSize = True
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.Location = New System.Drawing.Point(159, 218)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.Name = "Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.Size = New System.Drawing.Size(191, 13)
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.TabIndex = 1
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.Text = "Ausgewaehlter_Knoten_Eigenschaften"
        Me.Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.Visible = False
        '
        'Scan_Tabelle_Panel
        '
        Me.Scan_Tabelle_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Scan_Tabelle_Panel.Controls.Add(Me.Start_Parallel_Analyse_zum_Test)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.TextBox_für_Schrittweite)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.TextBox3)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.start_stop_dummy_Button)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.Panel8)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.Stop_FFT_Button)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.Start_FFT_Button)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.ComboBox_Filter)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.DataGridView1)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.ComboBox_für_Bandbreite)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.scan_rechts_PictureBox)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.CheckBox3)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.TextBox1)
        Me.Scan_Tabelle_Panel.Controls.Add(Me.scan_links_PictureBox)
        Me.Scan_Tabelle_Panel.Location = New System.Drawing.Point(697, 140)
        Me.Scan_Tabelle_Panel.Name = "Scan_Tabelle_Panel"
        Me.Scan_Tabelle_Panel.Size = New System.Drawing.Size(78, 41)
        Me.Scan_Tabelle_Panel.TabIndex = 0
        Me.Scan_Tabelle_Panel.Visible = False
        '
        'Start_Parallel_Analyse_zum_Test
        '
        Me.Start_Parallel_Analyse_zum_Test.Location = New System.Drawing.Point(227, 131)
        Me.Start_Parallel_Analyse_zum_Test.Name = "Start_Parallel_Analyse_zum_Test"
        Me.Start_Parallel_Analyse_zum_Test.Size = New System.Drawing.Size(154, 28)
        Me.Start_Parallel_Analyse_zum_Test.TabIndex = 41
        Me.Start_Parallel_Analyse_zum_Test.Text = "start_parallel_Prozess Test"
        Me.Start_Parallel_Analyse_zum_Test.UseVisualStyleBackColor = True
        Me.Start_Parallel_Analyse_zum_Test.Visible = False
        '
        'TextBox_für_Schrittweite
        '
        Me.TextBox_für_Schrittweite.Location = New System.Drawing.Point(251, 252)
        Me.TextBox_für_Schrittweite.Name = "TextBox_für_Schrittweite"
        Me.TextBox_für_Schrittweite.Size = New System.Drawing.Size(77, 20)
        Me.TextBox_für_Schrittweite.TabIndex = 40
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(38, 215)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(221, 20)
        Me.TextBox3.TabIndex = 39
        Me.TextBox3.Text = "TextBox_für_Schrittweite"
        Me.TextBox3.Visible = False
        '
        'start_stop_dummy_Button
        '
        Me.start_stop_dummy_Button.Location = New System.Drawing.Point(131, 131)
        Me.start_stop_dummy_Button.Name = "start_stop_dummy_Button"
        Me.start_stop_dummy_Button.Size = New System.Drawing.Size(90, 28)
        Me.start_stop_dummy_Button.TabIndex = 38
        Me.start_stop_dummy_Button.Text = "start_stop_dummy"
        Me.start_stop_dummy_Button.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel8.Location = New System.Drawing.Point(10, 55)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(484, 2)
        Me.Panel8.TabIndex = 37
        '
        'Stop_FFT_Button
        '
        Me.Stop_FFT_Button.BackColor = System.Drawing.Color.White
        Me.Stop_FFT_Button.BackgroundImage = CType(resources.GetObject("Stop_FFT_Button.BackgroundImage"), System.Drawing.Image)
        Me.Stop_FFT_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Stop_FFT_Button.Location = New System.Drawing.Point(81, 12)
        Me.Stop_FFT_Button.Name = "Stop_FFT_Button"
        Me.Stop_FFT_Button.Size = New System.Drawing.Size(32, 32)
        Me.Stop_FFT_Button.TabIndex = 36
        Me.Stop_FFT_Button.UseVisualStyleBackColor = False
        '
        'Start_FFT_Button
        '
        Me.Start_FFT_Button.BackColor = System.Drawing.Color.White
        Me.Start_FFT_Button.BackgroundImage = CType(resources.GetObject("Start_FFT_Button.BackgroundImage"), System.Drawing.Image)
        Me.Start_FFT_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Start_FFT_Button.Location = New System.Drawing.Point(38, 12)
        Me.Start_FFT_Button.Name = "Start_FFT_Button"
        Me.Start_FFT_Button.Size = New System.Drawing.Size(32, 32)
        Me.Start_FFT_Button.TabIndex = 34
        Me.Start_FFT_Button.UseVisualStyleBackColor = False
        '
        'ComboBox_Filter
        '
        Me.ComboBox_Filter.FormattingEnabled = True
        Me.ComboBox_Filter.Location = New System.Drawing.Point(341, 251)
        Me.ComboBox_Filter.Name = "ComboBox_Filter"
        Me.ComboBox_Filter.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox_Filter.TabIndex = 29
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(84, 74)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(409, 31)
        Me.DataGridView1.TabIndex = 27
        '
        'ComboBox_für_Bandbreite
        '
        Me.ComboBox_für_Bandbreite.FormattingEnabled = True
        Me.ComboBox_für_Bandbreite.Location = New System.Drawing.Point(153, 251)
        Me.ComboBox_für_Bandbreite.Name = "ComboBox_für_Bandbreite"
        Me.ComboBox_für_Bandbreite.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_für_Bandbreite.TabIndex = 28
        '
        'scan_rechts_PictureBox
        '
        Me.scan_rechts_PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scan_rechts_PictureBox.Image = CType(resources.GetObject("scan_rechts_PictureBox.Image"), System.Drawing.Image)
        Me.scan_rechts_PictureBox.Location = New System.Drawing.Point(67, 270)
        Me.scan_rechts_PictureBox.Name = "scan_rechts_PictureBox"
        Me.scan_rechts_PictureBox.Size = New System.Drawing.Size(18, 20)
        Me.scan_rechts_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.scan_rechts_PictureBox.TabIndex = 32
        Me.scan_rechts_PictureBox.TabStop = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(265, 278)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox3.TabIndex = 31
        Me.CheckBox3.TabStop = False
        Me.CheckBox3.Text = "show all"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(153, 278)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(96, 13)
        Me.TextBox1.TabIndex = 30
        Me.TextBox1.Visible = False
        '
        'scan_links_PictureBox
        '
        Me.scan_links_PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scan_links_PictureBox.Image = CType(resources.GetObject("scan_links_PictureBox.Image"), System.Drawing.Image)
        Me.scan_links_PictureBox.Location = New System.Drawing.Point(38, 270)
        Me.scan_links_PictureBox.Name = "scan_links_PictureBox"
        Me.scan_links_PictureBox.Size = New System.Drawing.Size(18, 18)
        Me.scan_links_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.scan_links_PictureBox.TabIndex = 33
        Me.scan_links_PictureBox.TabStop = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
    End Sub

End Class
