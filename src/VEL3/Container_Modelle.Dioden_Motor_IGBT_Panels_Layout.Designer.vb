Partial Class Container_Modelle
    Inherits System.Windows.Forms.Form

    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_Modelle))
        Me.Modelle_Kondensator_C_min_TextBox10.Text = "1e-6"
        Me.Modelle_Kondensator_C_max_TextBox9.Location = New System.Drawing.Point(26, 68)
        Me.Modelle_Kondensator_C_max_TextBox9.Name = "Modelle_Kondensator_C_max_TextBox9"
        Me.Modelle_Kondensator_C_max_TextBox9.Size = New System.Drawing.Size(95, 20)
        Me.Modelle_Kondensator_C_max_TextBox9.TabIndex = 56
        Me.Modelle_Kondensator_C_max_TextBox9.Text = "100e-6"
        '
        'Modelle_Kondensator_Label10
        '
        Me.Modelle_Kondensator_Label10.AutoSize = True
        Me.Modelle_Kondensator_Label10.Location = New System.Drawing.Point(25, 52)
        Me.Modelle_Kondensator_Label10.Name = "Modelle_Kondensator_Label10"
        Me.Modelle_Kondensator_Label10.Size = New System.Drawing.Size(26, 13)
        Me.Modelle_Kondensator_Label10.TabIndex = 57
        Me.Modelle_Kondensator_Label10.Text = "max"
        '
        'Modelle_Kondensator_Label9
        '
        Me.Modelle_Kondensator_Label9.AutoSize = True
        Me.Modelle_Kondensator_Label9.Location = New System.Drawing.Point(23, 16)
        Me.Modelle_Kondensator_Label9.Name = "Modelle_Kondensator_Label9"
        Me.Modelle_Kondensator_Label9.Size = New System.Drawing.Size(23, 13)
        Me.Modelle_Kondensator_Label9.TabIndex = 59
        Me.Modelle_Kondensator_Label9.Text = "min"
        '
        'Modelle_Status_Panel6
        '
        Me.Modelle_Status_Panel6.BackColor = System.Drawing.Color.White
        Me.Modelle_Status_Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Modelle_Status_Panel6.Controls.Add(Me.Modelle_Status_Label)
        Me.Modelle_Status_Panel6.Location = New System.Drawing.Point(570, 144)
        Me.Modelle_Status_Panel6.Name = "Modelle_Status_Panel6"
        Me.Modelle_Status_Panel6.Size = New System.Drawing.Size(86, 82)
        Me.Modelle_Status_Panel6.TabIndex = 77
        Me.Modelle_Status_Panel6.Visible = False
        '
        'Modelle_Status_Label
        '
        Me.Modelle_Status_Label.AutoSize = True
        Me.Modelle_Status_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Modelle_Status_Label.Location = New System.Drawing.Point(15, 53)
        Me.Modelle_Status_Label.Name = "Modelle_Status_Label"
        Me.Modelle_Status_Label.Size = New System.Drawing.Size(167, 13)
        Me.Modelle_Status_Label.TabIndex = 0
        Me.Modelle_Status_Label.Text = "add data ok, please wait ...."
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2, Me.ToolStripSeparator2, Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3, Me.ToolStripSeparator3, Me.Modelle_Kondensator_Settings_ToolStripButton2, Me.ToolStripSeparator4, Me.Modelle_Kondensator_Help_ToolStripButton3, Me.ToolStripSeparator47})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(616, 25)
        Me.ToolStrip2.TabIndex = 75
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2
        '
        Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.Image = CType(resources.GetObject("Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.Image"), System.Drawing.Image)
        Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.Name = "Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2"
        Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.Text = "ToolStripButton1"
        Me.Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.ToolTipText = "open XY data"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'Modelle_Kondensator_from_Clipboard_ToolStripButton3
        '
        Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3.Image = CType(resources.GetObject("Modelle_Kondensator_from_Clipboard_ToolStripButton3.Image"), System.Drawing.Image)
        Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3.Name = "Modelle_Kondensator_from_Clipboard_ToolStripButton3"
        Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3.Text = "ToolStripButton2"
        Me.Modelle_Kondensator_from_Clipboard_ToolStripButton3.ToolTipText = "insert XY Data from clipboard"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Modelle_Kondensator_Settings_ToolStripButton2
        '
        Me.Modelle_Kondensator_Settings_ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Modelle_Kondensator_Settings_ToolStripButton2.Enabled = False
        Me.Modelle_Kondensator_Settings_ToolStripButton2.Image = CType(resources.GetObject("Modelle_Kondensator_Settings_ToolStripButton2.Image"), System.Drawing.Image)
        Me.Modelle_Kondensator_Settings_ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Modelle_Kondensator_Settings_ToolStripButton2.Name = "Modelle_Kondensator_Settings_ToolStripButton2"
        Me.Modelle_Kondensator_Settings_ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.Modelle_Kondensator_Settings_ToolStripButton2.Text = "ToolStripButton2"
        Me.Modelle_Kondensator_Settings_ToolStripButton2.ToolTipText = "settings"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'Modelle_Kondensator_Help_ToolStripButton3
        '
        Me.Modelle_Kondensator_Help_ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Modelle_Kondensator_Help_ToolStripButton3.Image = CType(resources.GetObject("Modelle_Kondensator_Help_ToolStripButton3.Image"), System.Drawing.Image)
        Me.Modelle_Kondensator_Help_ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Modelle_Kondensator_Help_ToolStripButton3.Name = "Modelle_Kondensator_Help_ToolStripButton3"
        Me.Modelle_Kondensator_Help_ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.Modelle_Kondensator_Help_ToolStripButton3.Text = "ToolStripButton3"
        Me.Modelle_Kondensator_Help_ToolStripButton3.ToolTipText = "help"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(6, 25)
        '
        'Modelle_Kondensator_Button4
        '
        Me.Modelle_Kondensator_Button4.Location = New System.Drawing.Point(808, 5)
        Me.Modelle_Kondensator_Button4.Name = "Modelle_Kondensator_Button4"
        Me.Modelle_Kondensator_Button4.Size = New System.Drawing.Size(90, 20)
        Me.Modelle_Kondensator_Button4.TabIndex = 61
        Me.Modelle_Kondensator_Button4.Text = "Box debug.print"
        Me.Modelle_Kondensator_Button4.UseVisualStyleBackColor = True
        Me.Modelle_Kondensator_Button4.Visible = False
        '
        'Modelle_Kondensator_TextBox11
        '
        Me.Modelle_Kondensator_TextBox11.Location = New System.Drawing.Point(1029, 6)
        Me.Modelle_Kondensator_TextBox11.Multiline = True
        Me.Modelle_Kondensator_TextBox11.Name = "Modelle_Kondensator_TextBox11"
        Me.Modelle_Kondensator_TextBox11.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Modelle_Kondensator_TextBox11.Size = New System.Drawing.Size(98, 19)
        Me.Modelle_Kondensator_TextBox11.TabIndex = 60
        Me.Modelle_Kondensator_TextBox11.Visible = False
        '
        'Modelle_Kondensator_Button3
        '
        Me.Modelle_Kondensator_Button3.Location = New System.Drawing.Point(1060, 414)
        Me.Modelle_Kondensator_Button3.Name = "Modelle_Kondensator_Button3"
        Me.Modelle_Kondensator_Button3.Size = New System.Drawing.Size(111, 21)
        Me.Modelle_Kondensator_Button3.TabIndex = 50
        Me.Modelle_Kondensator_Button3.Text = "copy to clipboard"
        Me.Modelle_Kondensator_Button3.UseVisualStyleBackColor = True
        '
        'Modelle_Dioden_Panel
        '
        Me.Modelle_Dioden_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Modelle_Dioden_Panel.Controls.Add(Me.TabControl_Dioden_Kurven)
        Me.Modelle_Dioden_Panel.Controls.Add(Me.ToolStrip4)
        Me.Modelle_Dioden_Panel.Location = New System.Drawing.Point(18, 368)
        Me.Modelle_Dioden_Panel.Name = "Modelle_Dioden_Panel"
        Me.Modelle_Dioden_Panel.Size = New System.Drawing.Size(79, 57)
        Me.Modelle_Dioden_Panel.TabIndex = 71
        '
        'TabControl_Dioden_Kurven
        '
        Me.TabControl_Dioden_Kurven.Controls.Add(Me.TabPage3)
        Me.TabControl_Dioden_Kurven.Location = New System.Drawing.Point(9, 35)
        Me.TabControl_Dioden_Kurven.Name = "TabControl_Dioden_Kurven"
        Me.TabControl_Dioden_Kurven.SelectedIndex = 0
        Me.TabControl_Dioden_Kurven.Size = New System.Drawing.Size(78, 49)
        Me.TabControl_Dioden_Kurven.TabIndex = 77
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TextBox_Diode_results)
        Me.TabPage3.Controls.Add(Me.Label183)
        Me.TabPage3.Controls.Add(Me.Label152)
        Me.TabPage3.Controls.Add(Me.Label151)
        Me.TabPage3.Controls.Add(Me.Label150)
        Me.TabPage3.Controls.Add(Me.Label149)
        Me.TabPage3.Controls.Add(Me.TextBox72)
        Me.TabPage3.Controls.Add(Me.TextBox71)
        Me.TabPage3.Controls.Add(Me.TextBox70)
        Me.TabPage3.Controls.Add(Me.TextBox69)
        Me.TabPage3.Controls.Add(Me.TextBox68)
        Me.TabPage3.Controls.Add(Me.TextBox67)
        Me.TabPage3.Controls.Add(Me.TextBox66)
        Me.TabPage3.Controls.Add(Me.TextBox65)
        Me.TabPage3.Controls.Add(Me.TextBox64)
        Me.TabPage3.Controls.Add(Me.TextBox63)
        Me.TabPage3.Controls.Add(Me.TextBox62)
        Me.TabPage3.Controls.Add(Me.TextBox_Dioden_Name)
        Me.TabPage3.Controls.Add(Me.Label148)
        Me.TabPage3.Controls.Add(Me.Label147)
        Me.TabPage3.Controls.Add(Me.Label146)
        Me.TabPage3.Controls.Add(Me.Label145)
        Me.TabPage3.Controls.Add(Me.Label144)
        Me.TabPage3.Controls.Add(Me.Label143)
        Me.TabPage3.Controls.Add(Me.Label142)
        Me.TabPage3.Controls.Add(Me.Label141)
        Me.TabPage3.Controls.Add(Me.Label140)
        Me.TabPage3.Controls.Add(Me.Label139)
        Me.TabPage3.Controls.Add(Me.Label138)
        Me.TabPage3.Controls.Add(Me.Label137)
        Me.TabPage3.Controls.Add(Me.Label136)
        Me.TabPage3.Controls.Add(Me.Label135)
        Me.TabPage3.Controls.Add(Me.Label134)
        Me.TabPage3.Controls.Add(Me.Label133)
        Me.TabPage3.Controls.Add(Me.Label132)
        Me.TabPage3.Controls.Add(Me.Label131)
        Me.TabPage3.Controls.Add(Me.Label130)
        Me.TabPage3.Controls.Add(Me.Label129)
        Me.TabPage3.Controls.Add(Me.ComboBox7)
        Me.TabPage3.Controls.Add(Me.Label128)
        Me.TabPage3.Controls.Add(Me.Modelle_Dioden_Baustelle_Panel)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(70, 23)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Diode"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TextBox_Diode_results
        '
        Me.TextBox_Diode_results.Location = New System.Drawing.Point(519, 23)
        Me.TextBox_Diode_results.Multiline = True
        Me.TextBox_Diode_results.Name = "TextBox_Diode_results"
        Me.TextBox_Diode_results.Size = New System.Drawing.Size(120, 71)
        Me.TextBox_Diode_results.TabIndex = 127
        Me.TextBox_Diode_results.Visible = False
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Location = New System.Drawing.Point(329, 222)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(35, 13)
        Me.Label183.TabIndex = 126
        Me.Label183.Text = "[Ohm]"
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(662, 199)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(20, 13)
        Me.Label152.TabIndex = 125
        Me.Label152.Text = "[A]"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(329, 199)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(20, 13)
        Me.Label151.TabIndex = 124
        Me.Label151.Text = "[V]"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(349, 199)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(18, 13)
        Me.Label150.TabIndex = 123
        Me.Label150.Text = "@"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(171, 173)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(9, 13)
        Me.Label149.TabIndex = 122
        Me.Label149.Text = "j"
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(207, 222)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(116, 20)
        Me.TextBox72.TabIndex = 121
        Me.TextBox72.Text = "0.025"
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(541, 196)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(115, 20)
        Me.TextBox71.TabIndex = 118
        Me.TextBox71.Text = "5e-6"
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(207, 196)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(116, 20)
        Me.TextBox70.TabIndex = 117
        Me.TextBox70.Text = "400"
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(207, 324)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(73, 20)
        Me.TextBox69.TabIndex = 115
        '
        'TextBox68
        '
        Me.TextBox68.Location = New System.Drawing.Point(207, 299)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(73, 20)
        Me.TextBox68.TabIndex = 113
        Me.TextBox68.Text = "0.5"
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(207, 170)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(73, 20)
        Me.TextBox67.TabIndex = 111
        Me.TextBox67.Text = "30e-12"
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(207, 273)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(73, 20)
        Me.TextBox66.TabIndex = 109
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(495, 144)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(116, 20)
        Me.TextBox65.TabIndex = 99
        Me.TextBox65.Text = "1"
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(207, 144)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(116, 20)
        Me.TextBox64.TabIndex = 98
        Me.TextBox64.Text = "0.925"
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(207, 118)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(116, 20)
        Me.TextBox63.TabIndex = 97
        Me.TextBox63.Text = "1"
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(207, 93)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(116, 20)
        Me.TextBox62.TabIndex = 96
        Me.TextBox62.Text = "0.026"
        '
        'TextBox_Dioden_Name
        '
        Me.TextBox_Dioden_Name.Location = New System.Drawing.Point(63, 33)
        Me.TextBox_Dioden_Name.Name = "TextBox_Dioden_Name"
        Me.TextBox_Dioden_Name.Size = New System.Drawing.Size(152, 20)
        Me.TextBox_Dioden_Name.TabIndex = 88
        Me.TextBox_Dioden_Name.Text = "1N4004"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(161, 222)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(26, 13)
        Me.Label148.TabIndex = 120
        Me.Label148.Text = "Rs :"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(375, 199)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(160, 13)
        Me.Label147.TabIndex = 119
        Me.Label147.Text = "reverse breakdown current IBV :"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(28, 199)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(159, 13)
        Me.Label146.TabIndex = 116
        Me.Label146.Text = "reverse breakdown voltage BV :"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(164, 327)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(22, 13)
        Me.Label145.TabIndex = 114
        Me.Label145.Text = "Vj :"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(165, 302)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(22, 13)
        Me.Label144.TabIndex = 112
        Me.Label144.Text = "M :"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(11, 170)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(176, 13)
        Me.Label143.TabIndex = 110
        Me.Label143.Text = "zero bias junction capacitance  C   :"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(165, 280)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(37, 13)
        Me.Label142.TabIndex = 108
        Me.Label142.Text = "QRR :"
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(349, 147)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(18, 13)
        Me.Label141.TabIndex = 107
        Me.Label141.Text = "@"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(617, 147)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(20, 13)
        Me.Label140.TabIndex = 106
        Me.Label140.Text = "[A]"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(329, 147)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(20, 13)
        Me.Label139.TabIndex = 105
        Me.Label139.Text = "[V]"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(458, 151)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(13, 13)
        Me.Label138.TabIndex = 104
        Me.Label138.Text = "F"
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(164, 151)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(13, 13)
        Me.Label137.TabIndex = 103
        Me.Label137.Text = "F"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(329, 96)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(20, 13)
        Me.Label136.TabIndex = 102
        Me.Label136.Text = "[V]"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(157, 90)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(13, 13)
        Me.Label135.TabIndex = 101
        Me.Label135.Text = "o"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(118, 101)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(14, 13)
        Me.Label134.TabIndex = 100
        Me.Label134.Text = "T"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(378, 147)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(84, 13)
        Me.Label133.TabIndex = 95
        Me.Label133.Text = "forward current I"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(76, 147)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(111, 13)
        Me.Label132.TabIndex = 94
        Me.Label132.Text = "forward voltage V      :"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(49, 121)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(138, 13)
        Me.Label131.TabIndex = 93
        Me.Label131.Text = "emission coefficient, 1 to 2 :"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(107, 96)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(80, 13)
        Me.Label130.TabIndex = 92
        Me.Label130.Text = "V      @25    C :"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(255, 35)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(27, 13)
        Me.Label129.TabIndex = 91
        Me.Label129.Text = "typ :"
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"schottky", "silicon", "germanium"})
        Me.ComboBox7.Location = New System.Drawing.Point(299, 32)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(151, 21)
        Me.ComboBox7.TabIndex = 90
        Me.ComboBox7.Text = "silicon"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(19, 36)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(39, 13)
        Me.Label128.TabIndex = 89
        Me.Label128.Text = "name :"
        '
        'Modelle_Dioden_Baustelle_Panel
        '
        Me.Modelle_Dioden_Baustelle_Panel.Controls.Add(Me.PictureBox4)
        Me.Modelle_Dioden_Baustelle_Panel.Location = New System.Drawing.Point(456, 302)
        Me.Modelle_Dioden_Baustelle_Panel.Name = "Modelle_Dioden_Baustelle_Panel"
        Me.Modelle_Dioden_Baustelle_Panel.Size = New System.Drawing.Size(200, 200)
        Me.Modelle_Dioden_Baustelle_Panel.TabIndex = 87
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(18, 15)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.save_Diode, Me.ToolStripSeparator18, Me.ToolStripButton_Diode_Help, Me.ToolStripSeparator20})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(79, 25)
        Me.ToolStrip4.TabIndex = 76
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'save_Diode
        '
        Me.save_Diode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.save_Diode.Image = CType(resources.GetObject("save_Diode.Image"), System.Drawing.Image)
        Me.save_Diode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.save_Diode.Name = "save_Diode"
        Me.save_Diode.Size = New System.Drawing.Size(23, 22)
        Me.save_Diode.Text = "ToolStripButton1"
        Me.save_Diode.ToolTipText = "save dioden model"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_Diode_Help
        '
        Me.ToolStripButton_Diode_Help.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Diode_Help.Image = CType(resources.GetObject("ToolStripButton_Diode_Help.Image"), System.Drawing.Image)
        Me.ToolStripButton_Diode_Help.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Diode_Help.Name = "ToolStripButton_Diode_Help"
        Me.ToolStripButton_Diode_Help.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Diode_Help.Text = "Help Diode"
        Me.ToolStripButton_Diode_Help.ToolTipText = "help Diode"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 25)
        '
        'Modelle_E_Motor_Panel
        '
        Me.Modelle_E_Motor_Panel.BackColor = System.Drawing.Color.Olive
        Me.Modelle_E_Motor_Panel.Controls.Add(Me.TabControl_E_Motor_Kurven)
        Me.Modelle_E_Motor_Panel.Controls.Add(Me.ToolStrip6)
        Me.Modelle_E_Motor_Panel.Location = New System.Drawing.Point(18, 275)
        Me.Modelle_E_Motor_Panel.Name = "Modelle_E_Motor_Panel"
        Me.Modelle_E_Motor_Panel.Size = New System.Drawing.Size(79, 78)
        Me.Modelle_E_Motor_Panel.TabIndex = 79
        '
        'TabControl_E_Motor_Kurven
        '
        Me.TabControl_E_Motor_Kurven.Controls.Add(Me.TabPage4)
        Me.TabControl_E_Motor_Kurven.Controls.Add(Me.TabPage6)
        Me.TabControl_E_Motor_Kurven.Controls.Add(Me.TabPage7)
        Me.TabControl_E_Motor_Kurven.Location = New System.Drawing.Point(9, 36)
        Me.TabControl_E_Motor_Kurven.Name = "TabControl_E_Motor_Kurven"
        Me.TabControl_E_Motor_Kurven.SelectedIndex = 0
        Me.TabControl_E_Motor_Kurven.Size = New System.Drawing.Size(501, 307)
        Me.TabControl_E_Motor_Kurven.TabIndex = 77
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label87)
        Me.TabPage4.Controls.Add(Me.TextBox14)
        Me.TabPage4.Controls.Add(Me.Label80)
        Me.TabPage4.Controls.Add(Me.TextBox9)
        Me.TabPage4.Controls.Add(Me.Label75)
        Me.TabPage4.Controls.Add(Me.TextBox7)
        Me.TabPage4.Controls.Add(Me.GroupBox9)
        Me.TabPage4.Controls.Add(Me.Label70)
        Me.TabPage4.Controls.Add(Me.TextBox5)
        Me.TabPage4.Controls.Add(Me.Label74)
        Me.TabPage4.Controls.Add(Me.TextBox6)
        Me.TabPage4.Controls.Add(Me.Label76)
        Me.TabPage4.Controls.Add(Me.TextBox8)
        Me.TabPage4.Controls.Add(Me.Label85)
        Me.TabPage4.Controls.Add(Me.TextBox12)
        Me.TabPage4.Controls.Add(Me.Label86)
        Me.TabPage4.Controls.Add(Me.TextBox13)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(493, 281)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Brushless 3 Phase PMSM"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(18, 245)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(24, 13)
        Me.Label87.TabIndex = 120
        Me.Label87.Text = "DM"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(99, 238)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(95, 20)
        Me.TextBox14.TabIndex = 119
        Me.TextBox14.Text = "0.0013"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(18, 114)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(42, 13)
        Me.Label80.TabIndex = 118
        Me.Label80.Text = "Pol pair"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(98, 111)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(95, 20)
        Me.TextBox9.TabIndex = 117
        Me.TextBox9.Text = "3"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(18, 215)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(69, 13)
        Me.Label75.TabIndex = 116
        Me.Label75.Text = "R main [ohm]"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(99, 208)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(95, 20)
        Me.TextBox7.TabIndex = 115
        Me.TextBox7.Text = "5"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton3)
        Me.GroupBox9.Controls.Add(Me.RadioButton2)
        Me.GroupBox9.Location = New System.Drawing.Point(246, 11)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(187, 67)
        Me.GroupBox9.TabIndex = 114
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Model Type"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(38, 43)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(118, 17)
        Me.RadioButton3.TabIndex = 113
        Me.RadioButton3.Text = "Simulink in LTSpice"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(38, 18)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton2.TabIndex = 112
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Full in LTSpice"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(18, 184)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(55, 13)
        Me.Label70.TabIndex = 111
        Me.Label70.Text = "L main [H]"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(99, 177)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(95, 20)
        Me.TextBox5.TabIndex = 110
        Me.TextBox5.Text = "40m"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(17, 152)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(20, 13)
        Me.Label74.TabIndex = 109
        Me.Label74.Text = "Jm"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(98, 145)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(95, 20)
        Me.TextBox6.TabIndex = 108
        Me.TextBox6.Text = "8.3e-4"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(17, 87)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(20, 13)
        Me.Label76.TabIndex = 105
        Me.Label76.Text = "Ke"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(98, 80)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(95, 20)
        Me.TextBox8.TabIndex = 104
        Me.TextBox8.Text = "1.12"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(17, 54)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(16, 13)
        Me.Label85.TabIndex = 103
        Me.Label85.Text = "Ki"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(98, 47)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(95, 20)
        Me.TextBox12.TabIndex = 102
        Me.TextBox12.Text = "1.12"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(17, 20)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(52, 13)
        Me.Label86.TabIndex = 101
        Me.Label86.Text = "I norm [A]"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(98, 13)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(95, 20)
        Me.TextBox13.TabIndex = 100
        Me.TextBox13.Text = "2.8"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label66)
        Me.TabPage6.Controls.Add(Me.TextBox1)
        Me.TabPage6.Controls.Add(Me.Label67)
        Me.TabPage6.Controls.Add(Me.TextBox2)
        Me.TabPage6.Controls.Add(Me.Label68)
        Me.TabPage6.Controls.Add(Me.TextBox3)
        Me.TabPage6.Controls.Add(Me.Label69)
        Me.TabPage6.Controls.Add(Me.TextBox4)
        Me.TabPage6.Controls.Add(Me.Label82)
        Me.TabPage6.Controls.Add(Me.TextBox11)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(493, 281)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Brushed Motor DC"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(28, 184)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(38, 13)
        Me.Label66.TabIndex = 123
        Me.Label66.Text = "L main"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(96, 177)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(95, 20)
        Me.TextBox1.TabIndex = 122
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(27, 152)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(49, 13)
        Me.Label67.TabIndex = 121
        Me.Label67.Text = "Drehzahl"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(95, 145)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(95, 20)
        Me.TextBox2.TabIndex = 120
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(28, 119)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(49, 13)
        Me.Label68.TabIndex = 119
        Me.Label68.Text = "Lamellen"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(96, 112)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(95, 20)
        Me.TextBox3.TabIndex = 118
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(27, 87)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(20, 13)
        Me.Label69.TabIndex = 117
        Me.Label69.Text = "Ke"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(95, 80)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(95, 20)
        Me.TextBox4.TabIndex = 116
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(27, 20)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(36, 13)
        Me.Label82.TabIndex = 113
        Me.Label82.Text = "I norm"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(95, 13)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(95, 20)
        Me.TextBox11.TabIndex = 112
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Modelle_E_Motor_Baustelle_Panel)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(493, 281)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "---"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Modelle_E_Motor_Baustelle_Panel
        '
        Me.Modelle_E_Motor_Baustelle_Panel.Controls.Add(Me.PictureBox7)
        Me.Modelle_E_Motor_Baustelle_Panel.Location = New System.Drawing.Point(442, 230)
        Me.Modelle_E_Motor_Baustelle_Panel.Name = "Modelle_E_Motor_Baustelle_Panel"
        Me.Modelle_E_Motor_Baustelle_Panel.Size = New System.Drawing.Size(45, 45)
        Me.Modelle_E_Motor_Baustelle_Panel.TabIndex = 87
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(5, 7)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabIndex = 0
        Me.PictureBox7.TabStop = False
        '
        'ToolStrip6
        '
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripSeparator24, Me.ToolStripButton17, Me.ToolStripSeparator25, Me.ToolStripButton18, Me.ToolStripSeparator26, Me.ToolStripButton19})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(79, 25)
        Me.ToolStrip6.TabIndex = 76
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton1"
        Me.ToolStripButton3.ToolTipText = "save dioden model"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton17.Text = "ToolStripButton2"
        Me.ToolStripButton17.ToolTipText = "insert XY Data from clipboard"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton18.Text = "ToolStripButton2"
        Me.ToolStripButton18.ToolTipText = "settings"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), System.Drawing.Image)
        Me.ToolStripButton19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton19.Text = "ToolStripButton3"
        Me.ToolStripButton19.ToolTipText = "help"
        '
        'Start_Panel
        '
        Me.Start_Panel.BackColor = System.Drawing.Color.White
        Me.Start_Panel.Controls.Add(Me.Label27)
        Me.Start_Panel.Location = New System.Drawing.Point(11, 38)
        Me.Start_Panel.Name = "Start_Panel"
        Me.Start_Panel.Size = New System.Drawing.Size(44, 14)
        Me.Start_Panel.TabIndex = 3
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(217, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(91, 16)
        Me.Label27.TabIndex = 71
        Me.Label27.Text = "Start ... Modell"
        '
        'Modelle_TransistorIGBT_Panel
        '
        Me.Modelle_TransistorIGBT_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Modelle_TransistorIGBT_Panel.Controls.Add(Me.Modelle_TransistorIGBT_Baustelle_Panel)
        Me.Modelle_TransistorIGBT_Panel.Controls.Add(Me.TabControl_TransistorIGBT_Kurven)
        Me.Modelle_TransistorIGBT_Panel.Controls.Add(Me.ToolStrip8)
        Me.Modelle_TransistorIGBT_Panel.Location = New System.Drawing.Point(18, 126)
        Me.Modelle_TransistorIGBT_Panel.Name = "Modelle_TransistorIGBT_Panel"
        Me.Modelle_TransistorIGBT_Panel.Size = New System.Drawing.Size(79, 62)
        Me.Modelle_TransistorIGBT_Panel.TabIndex = 81
        '
        'Modelle_TransistorIGBT_Baustelle_Panel
        '
        Me.Modelle_TransistorIGBT_Baustelle_Panel.BackColor = System.Drawing.Color.White
        Me.Modelle_TransistorIGBT_Baustelle_Panel.Controls.Add(Me.PictureBox5)
        Me.Modelle_TransistorIGBT_Baustelle_Panel.Location = New System.Drawing.Point(808, 30)
        Me.Modelle_TransistorIGBT_Baustelle_Panel.Name = "Modelle_TransistorIGBT_Baustelle_Panel"
        Me.Modelle_TransistorIGBT_Baustelle_Panel.Size = New System.Drawing.Size(59, 44)
        Me.Modelle_TransistorIGBT_Baustelle_Panel.TabIndex = 87
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(18, 15)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'TabControl_TransistorIGBT_Kurven
        '
        Me.TabControl_TransistorIGBT_Kurven.Controls.Add(Me.TabPage11)
        Me.TabControl_TransistorIGBT_Kurven.Location = New System.Drawing.Point(4, 30)
        Me.TabControl_TransistorIGBT_Kurven.Name = "TabControl_TransistorIGBT_Kurven"
        Me.TabControl_TransistorIGBT_Kurven.SelectedIndex = 0
        Me.TabControl_TransistorIGBT_Kurven.Size = New System.Drawing.Size(1397, 714)
        Me.TabControl_TransistorIGBT_Kurven.TabIndex = 77
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Results)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_current_step)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_RG)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_CsC)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Vtc)
        Me.TabPage11.Controls.Add(Me.Label251)
        Me.TabPage11.Controls.Add(Me.Label250)
        Me.TabPage11.Controls.Add(Me.Label229)
        Me.TabPage11.Controls.Add(Me.Label249)
        Me.TabPage11.Controls.Add(Me.Label230)
        Me.TabPage11.Controls.Add(Me.Label248)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Cres_VCE)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Cres_VGE)
        Me.TabPage11.Controls.Add(Me.Label231)
        Me.TabPage11.Controls.Add(Me.Label232)
        Me.TabPage11.Controls.Add(Me.Label233)
        Me.TabPage11.Controls.Add(Me.Label234)
        Me.TabPage11.Controls.Add(Me.Label235)
        Me.TabPage11.Controls.Add(Me.Label236)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Cres)
        Me.TabPage11.Controls.Add(Me.Label237)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Coes)
        Me.TabPage11.Controls.Add(Me.Label238)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Cies)
        Me.TabPage11.Controls.Add(Me.Label239)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_gfe_Ic)
        Me.TabPage11.Controls.Add(Me.Label222)
        Me.TabPage11.Controls.Add(Me.Label219)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_U_ce_on_Uge)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_U_ce_on_Ic)
        Me.TabPage11.Controls.Add(Me.Label218)
        Me.TabPage11.Controls.Add(Me.Label247)
        Me.TabPage11.Controls.Add(Me.Label246)
        Me.TabPage11.Controls.Add(Me.Label245)
        Me.TabPage11.Controls.Add(Me.Label244)
        Me.TabPage11.Controls.Add(Me.Label243)
        Me.TabPage11.Controls.Add(Me.Label242)
        Me.TabPage11.Controls.Add(Me.Label241)
        Me.TabPage11.Controls.Add(Me.Label240)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_tf)
        Me.TabPage11.Controls.Add(Me.Label226)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_td_off)
        Me.TabPage11.Controls.Add(Me.Label225)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_goe)
        Me.TabPage11.Controls.Add(Me.Label224)
        Me.TabPage11.Controls.Add(Me.Label223)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_gfe)
        Me.TabPage11.Controls.Add(Me.Label221)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Uth)
        Me.TabPage11.Controls.Add(Me.Label220)
        Me.TabPage11.Controls.Add(Me.Label217)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_U_ce_on)
        Me.TabPage11.Controls.Add(Me.Label216)
        Me.TabPage11.Controls.Add(Me.Label215)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_U_BR_ecs)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_U_BR_ces)
        Me.TabPage11.Controls.Add(Me.Label214)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_Ic)
        Me.TabPage11.Controls.Add(Me.Label213)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_bond_wire_C)
        Me.TabPage11.Controls.Add(Me.Label212)
        Me.TabPage11.Controls.Add(Me.Label211)
        Me.TabPage11.Controls.Add(Me.CheckBox13)
        Me.TabPage11.Controls.Add(Me.Label210)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_bond_wire_G)
        Me.TabPage11.Controls.Add(Me.CheckBox9)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_bond_wire_E)
        Me.TabPage11.Controls.Add(Me.TextBox_IGBT_name)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(1389, 688)
        Me.TabPage11.TabIndex = 0
        Me.TabPage11.Text = "IGBT"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'TextBox_IGBT_Results
        '
        Me.TextBox_IGBT_Results.Location = New System.Drawing.Point(422, 371)
        Me.TextBox_IGBT_Results.Multiline = True
        Me.TextBox_IGBT_Results.Name = "TextBox_IGBT_Results"
        Me.TextBox_IGBT_Results.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_IGBT_Results.Size = New System.Drawing.Size(181, 48)
        Me.TextBox_IGBT_Results.TabIndex = 196
        Me.TextBox_IGBT_Results.Visible = False
        '
        'TextBox_IGBT_current_step
        '
        Me.TextBox_IGBT_current_step.Location = New System.Drawing.Point(825, 343)
        Me.TextBox_IGBT_current_step.Name = "TextBox_IGBT_current_step"
        Me.TextBox_IGBT_current_step.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_IGBT_current_step.TabIndex = 195
        Me.TextBox_IGBT_current_step.Text = "--"
        '
        'TextBox_IGBT_RG
        '
        Me.TextBox_IGBT_RG.Location = New System.Drawing.Point(825, 313)
        Me.TextBox_IGBT_RG.Name = "TextBox_IGBT_RG"
        Me.TextBox_IGBT_RG.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_IGBT_RG.TabIndex = 194
        Me.TextBox_IGBT_RG.Text = "10"
        '
        'TextBox_IGBT_CsC
        '
        Me.TextBox_IGBT_CsC.Location = New System.Drawing.Point(825, 279)
        Me.TextBox_IGBT_CsC.Name = "TextBox_IGBT_CsC"
        Me.TextBox_IGBT_CsC.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_IGBT_CsC.TabIndex = 193
        Me.TextBox_IGBT_CsC.Text = "--"
        '
        'TextBox_IGBT_Vtc
        '
        Me.TextBox_IGBT_Vtc.Location = New System.Drawing.Point(825, 244)
        Me.TextBox_IGBT_Vtc.Name = "TextBox_IGBT_Vtc"
        Me.TextBox_IGBT_Vtc.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_IGBT_Vtc.TabIndex = 192
        Me.TextBox_IGBT_Vtc.Text = "19"
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.Location = New System.Drawing.Point(655, 346)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(164, 13)
        Me.Label251.TabIndex = 191
        Me.Label251.Text = "Current Step at Turn- Off (I2/I1) : "
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(640, 316)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(179, 13)
        Me.Label250.TabIndex = 190
        Me.Label250.Text = "Resistance for Switching Test, RG : "
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(1014, 162)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(14, 13)
        Me.Label229.TabIndex = 187
        Me.Label229.Text = "V"
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(684, 282)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(135, 13)
        Me.Label249.TabIndex = 189
        Me.Label249.Text = "Capacitance Shift in Cres : "
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(1014, 140)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(14, 13)
        Me.Label230.TabIndex = 186
        Me.Label230.Text = "V"
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(661, 247)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(158, 13)
        Me.Label248.TabIndex = 188
        Me.Label248.Text = "capacitance transition voltage : "
        '
        'TextBox_IGBT_Cres_VCE
        '
        Me.TextBox_IGBT_Cres_VCE.Location = New System.Drawing.Point(1055, 169)
        Me.TextBox_IGBT_Cres_VCE.Name = "TextBox_IGBT_Cres_VCE"
        Me.TextBox_IGBT_Cres_VCE.Size = New System.Drawing.Size(69, 20)
        Me.TextBox_IGBT_Cres_VCE.TabIndex = 185
        Me.TextBox_IGBT_Cres_VCE.Text = "25"
        '
        'TextBox_IGBT_Cres_VGE
        '
        Me.TextBox_IGBT_Cres_VGE.Location = New System.Drawing.Point(1055, 140)
        Me.TextBox_IGBT_Cres_VGE.Name = "TextBox_IGBT_Cres_VGE"
        Me.TextBox_IGBT_Cres_VGE.Size = New System.Drawing.Size(69, 20)
        Me.TextBox_IGBT_Cres_VGE.TabIndex = 184
        Me.TextBox_IGBT_Cres_VGE.Text = "0"
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(1027, 166)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(21, 13)
        Me.Label231.TabIndex = 183
        Me.Label231.Text = "CE"
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(1027, 143)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(22, 13)
        Me.Label232.TabIndex = 182
        Me.Label232.Text = "GE"
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(993, 151)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(18, 13)
        Me.Label233.TabIndex = 181
        Me.Label233.Text = "@"
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(963, 176)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(22, 13)
        Me.Label234.TabIndex = 180
        Me.Label234.Text = "[ F]"
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(963, 153)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(22, 13)
        Me.Label235.TabIndex = 179
        Me.Label235.Text = "[ F]"
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(963, 128)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(22, 13)
        Me.Label236.TabIndex = 178
        Me.Label236.Text = "[ F]"
        '
        'TextBox_IGBT_Cres
        '
        Me.TextBox_IGBT_Cres.Location = New System.Drawing.Point(825, 176)
        Me.TextBox_IGBT_Cres.Name = "TextBox_IGBT_Cres"
        Me.TextBox_IGBT_Cres.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_IGBT_Cres.TabIndex = 177
        Me.TextBox_IGBT_Cres.Text = "17e-12"
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(668, 176)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(151, 13)
        Me.Label237.TabIndex = 176
        Me.Label237.Text = "reverse transfer capacitance : "
        '
        'TextBox_IGBT_Coes
        '
        Me.TextBox_IGBT_Coes.Location = New System.Drawing.Point(825, 150)
        Me.TextBox_IGBT_Coes.Name = "TextBox_IGBT_Coes"
        Me.TextBox_IGBT_Coes.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_IGBT_Coes.TabIndex = 175
        Me.TextBox_IGBT_Coes.Text = "190e-12"
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(708, 153)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(111, 13)
        Me.Label238.TabIndex = 174
        Me.Label238.Text = "output capacitance :  "
        '
        'TextBox_IGBT_Cies
        '
        Me.TextBox_IGBT_Cies.Location = New System.Drawing.Point(825, 124)
        Me.TextBox_IGBT_Cies.Name = "TextBox_IGBT_Cies"
        Me.TextBox_IGBT_Cies.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_IGBT_Cies.TabIndex = 173
        Me.TextBox_IGBT_Cies.Text = "1500e-12"
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(718, 127)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(101, 13)
        Me.Label239.TabIndex = 172
        Me.Label239.Text = "input capacitance : "
        '
        'TextBox_IGBT_gfe_Ic
        '
        Me.TextBox_IGBT_gfe_Ic.Location = New System.Drawing.Point(455, 291)
        Me.TextBox_IGBT_gfe_Ic.Name = "TextBox_IGBT_gfe_Ic"
        Me.TextBox_IGBT_gfe_Ic.Size = New System.Drawing.Size(71, 20)
        Me.TextBox_IGBT_gfe_Ic.TabIndex = 171
        Me.TextBox_IGBT_gfe_Ic.Text = "20"
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(424, 294)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(25, 13)
        Me.Label222.TabIndex = 170
        Me.Label222.Text = "Ic : "
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(413, 220)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(36, 13)
        Me.Label219.TabIndex = 169
        Me.Label219.Text = "Uge : "
        '
        'TextBox_IGBT_U_ce_on_Uge
        '
        Me.TextBox_IGBT_U_ce_on_Uge.Location = New System.Drawing.Point(455, 217)
        Me.TextBox_IGBT_U_ce_on_Uge.Name = "TextBox_IGBT_U_ce_on_Uge"
        Me.TextBox_IGBT_U_ce_on_Uge.Size = New System.Drawing.Size(71, 20)
        Me.TextBox_IGBT_U_ce_on_Uge.TabIndex = 168
        Me.TextBox_IGBT_U_ce_on_Uge.Text = "15"
        '
        'TextBox_IGBT_U_ce_on_Ic
        '
        Me.TextBox_IGBT_U_ce_on_Ic.Location = New System.Drawing.Point(455, 191)
        Me.TextBox_IGBT_U_ce_on_Ic.Name = "TextBox_IGBT_U_ce_on_Ic"
        Me.TextBox_IGBT_U_ce_on_Ic.Size = New System.Drawing.Size(71, 20)
        Me.TextBox_IGBT_U_ce_on_Ic.TabIndex = 167
        Me.TextBox_IGBT_U_ce_on_Ic.Text = "40"
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(424, 194)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(25, 13)
        Me.Label218.TabIndex = 166
        Me.Label218.Text = "Ic : "
        '
        'Label247
        '
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(345, 404)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(18, 13)
        Me.Label247.TabIndex = 165
        Me.Label247.Text = "[s]"
        '
        'Label246
        '
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(345, 371)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(18, 13)
    End Sub

End Class
