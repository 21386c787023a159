Partial Class Container_Modelle
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_Modelle))
        Me.Label246.TabIndex = 164
        Me.Label246.Text = "[s]"
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(345, 294)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(20, 13)
        Me.Label245.TabIndex = 163
        Me.Label245.Text = "[S]"
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.Location = New System.Drawing.Point(345, 257)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(20, 13)
        Me.Label244.TabIndex = 162
        Me.Label244.Text = "[V]"
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(345, 204)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(20, 13)
        Me.Label243.TabIndex = 161
        Me.Label243.Text = "[V]"
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(345, 156)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(20, 13)
        Me.Label242.TabIndex = 160
        Me.Label242.Text = "[V]"
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(345, 128)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(20, 13)
        Me.Label241.TabIndex = 159
        Me.Label241.Text = "[V]"
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(345, 100)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(20, 13)
        Me.Label240.TabIndex = 158
        Me.Label240.Text = "[A]"
        '
        'TextBox_IGBT_tf
        '
        Me.TextBox_IGBT_tf.Location = New System.Drawing.Point(220, 401)
        Me.TextBox_IGBT_tf.Name = "TextBox_IGBT_tf"
        Me.TextBox_IGBT_tf.Size = New System.Drawing.Size(119, 20)
        Me.TextBox_IGBT_tf.TabIndex = 157
        Me.TextBox_IGBT_tf.Text = "43e-9"
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(163, 404)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(51, 13)
        Me.Label226.TabIndex = 156
        Me.Label226.Text = "fall time : "
        '
        'TextBox_IGBT_td_off
        '
        Me.TextBox_IGBT_td_off.Location = New System.Drawing.Point(220, 368)
        Me.TextBox_IGBT_td_off.Name = "TextBox_IGBT_td_off"
        Me.TextBox_IGBT_td_off.Size = New System.Drawing.Size(119, 20)
        Me.TextBox_IGBT_td_off.TabIndex = 155
        Me.TextBox_IGBT_td_off.Text = "96e-9"
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(112, 371)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(102, 13)
        Me.Label225.TabIndex = 154
        Me.Label225.Text = "turn- off delay time : "
        '
        'TextBox_IGBT_goe
        '
        Me.TextBox_IGBT_goe.Location = New System.Drawing.Point(220, 327)
        Me.TextBox_IGBT_goe.Name = "TextBox_IGBT_goe"
        Me.TextBox_IGBT_goe.Size = New System.Drawing.Size(119, 20)
        Me.TextBox_IGBT_goe.TabIndex = 153
        Me.TextBox_IGBT_goe.Text = "--"
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(102, 330)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(112, 13)
        Me.Label224.TabIndex = 152
        Me.Label224.Text = "output conductance : "
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(371, 294)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(18, 13)
        Me.Label223.TabIndex = 151
        Me.Label223.Text = "@"
        '
        'TextBox_IGBT_gfe
        '
        Me.TextBox_IGBT_gfe.Location = New System.Drawing.Point(221, 291)
        Me.TextBox_IGBT_gfe.Name = "TextBox_IGBT_gfe"
        Me.TextBox_IGBT_gfe.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_IGBT_gfe.TabIndex = 150
        Me.TextBox_IGBT_gfe.Text = "18"
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(75, 294)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(140, 13)
        Me.Label221.TabIndex = 149
        Me.Label221.Text = "forward transconductance : "
        '
        'TextBox_IGBT_Uth
        '
        Me.TextBox_IGBT_Uth.Location = New System.Drawing.Point(221, 254)
        Me.TextBox_IGBT_Uth.Name = "TextBox_IGBT_Uth"
        Me.TextBox_IGBT_Uth.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_IGBT_Uth.TabIndex = 148
        Me.TextBox_IGBT_Uth.Text = "3"
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(93, 257)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(121, 13)
        Me.Label220.TabIndex = 147
        Me.Label220.Text = "gate-threshold voltage : "
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(371, 205)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(18, 13)
        Me.Label217.TabIndex = 146
        Me.Label217.Text = "@"
        '
        'TextBox_IGBT_U_ce_on
        '
        Me.TextBox_IGBT_U_ce_on.Location = New System.Drawing.Point(221, 201)
        Me.TextBox_IGBT_U_ce_on.Name = "TextBox_IGBT_U_ce_on"
        Me.TextBox_IGBT_U_ce_on.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_IGBT_U_ce_on.TabIndex = 145
        Me.TextBox_IGBT_U_ce_on.Text = "2.7"
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(26, 204)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(189, 13)
        Me.Label216.TabIndex = 144
        Me.Label216.Text = "collector-to-emitter saturation voltage : "
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(19, 156)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(196, 13)
        Me.Label215.TabIndex = 143
        Me.Label215.Text = "emitter-to-collector breakdown voltage : "
        '
        'TextBox_IGBT_U_BR_ecs
        '
        Me.TextBox_IGBT_U_BR_ecs.Location = New System.Drawing.Point(221, 153)
        Me.TextBox_IGBT_U_BR_ecs.Name = "TextBox_IGBT_U_BR_ecs"
        Me.TextBox_IGBT_U_BR_ecs.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_IGBT_U_BR_ecs.TabIndex = 142
        Me.TextBox_IGBT_U_BR_ecs.Text = "20"
        '
        'TextBox_IGBT_U_BR_ces
        '
        Me.TextBox_IGBT_U_BR_ces.Location = New System.Drawing.Point(221, 125)
        Me.TextBox_IGBT_U_BR_ces.Name = "TextBox_IGBT_U_BR_ces"
        Me.TextBox_IGBT_U_BR_ces.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_IGBT_U_BR_ces.TabIndex = 141
        Me.TextBox_IGBT_U_BR_ces.Text = "600"
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(19, 125)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(196, 13)
        Me.Label214.TabIndex = 140
        Me.Label214.Text = "collector-to-emitter breakdown voltage : "
        '
        'TextBox_IGBT_Ic
        '
        Me.TextBox_IGBT_Ic.Location = New System.Drawing.Point(221, 97)
        Me.TextBox_IGBT_Ic.Name = "TextBox_IGBT_Ic"
        Me.TextBox_IGBT_Ic.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_IGBT_Ic.TabIndex = 139
        Me.TextBox_IGBT_Ic.Text = "40"
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(68, 100)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(147, 13)
        Me.Label213.TabIndex = 138
        Me.Label213.Text = "continuous collector current : "
        '
        'TextBox_IGBT_bond_wire_C
        '
        Me.TextBox_IGBT_bond_wire_C.Location = New System.Drawing.Point(306, 46)
        Me.TextBox_IGBT_bond_wire_C.Name = "TextBox_IGBT_bond_wire_C"
        Me.TextBox_IGBT_bond_wire_C.Size = New System.Drawing.Size(107, 20)
        Me.TextBox_IGBT_bond_wire_C.TabIndex = 133
        Me.TextBox_IGBT_bond_wire_C.Text = "7e-9"
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(197, 49)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(105, 13)
        Me.Label212.TabIndex = 130
        Me.Label212.Text = "bond wire collector : "
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(431, 50)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(86, 13)
        Me.Label211.TabIndex = 131
        Me.Label211.Text = "bond wire gate : "
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Checked = True
        Me.CheckBox13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox13.Location = New System.Drawing.Point(561, 17)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(102, 17)
        Me.CheckBox13.TabIndex = 137
        Me.CheckBox13.Text = "Inductor Rser=0"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(651, 50)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(96, 13)
        Me.Label210.TabIndex = 132
        Me.Label210.Text = "bond wire emitter : "
        '
        'TextBox_IGBT_bond_wire_G
        '
        Me.TextBox_IGBT_bond_wire_G.Location = New System.Drawing.Point(521, 46)
        Me.TextBox_IGBT_bond_wire_G.Name = "TextBox_IGBT_bond_wire_G"
        Me.TextBox_IGBT_bond_wire_G.Size = New System.Drawing.Size(107, 20)
        Me.TextBox_IGBT_bond_wire_G.TabIndex = 134
        Me.TextBox_IGBT_bond_wire_G.Text = "7e-9"
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Checked = True
        Me.CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9.Location = New System.Drawing.Point(424, 17)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(131, 17)
        Me.CheckBox9.TabIndex = 136
        Me.CheckBox9.Text = "use parasitic for model"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'TextBox_IGBT_bond_wire_E
        '
        Me.TextBox_IGBT_bond_wire_E.Location = New System.Drawing.Point(752, 46)
        Me.TextBox_IGBT_bond_wire_E.Name = "TextBox_IGBT_bond_wire_E"
        Me.TextBox_IGBT_bond_wire_E.Size = New System.Drawing.Size(107, 20)
        Me.TextBox_IGBT_bond_wire_E.TabIndex = 135
        Me.TextBox_IGBT_bond_wire_E.Text = "7e-9"
        '
        'TextBox_IGBT_name
        '
        Me.TextBox_IGBT_name.Location = New System.Drawing.Point(34, 20)
        Me.TextBox_IGBT_name.Name = "TextBox_IGBT_name"
        Me.TextBox_IGBT_name.Size = New System.Drawing.Size(118, 20)
        Me.TextBox_IGBT_name.TabIndex = 129
        Me.TextBox_IGBT_name.Text = "IRGBC20F"
        '
        'ToolStrip8
        '
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IGBT_save_single_IGBT_Model, Me.ToolStripSeparator31, Me.IGBT_save_6x_Bruecke_IGBT_Model, Me.ToolStripSeparator19, Me.ToolStripButton_Help_IGBT})
        Me.ToolStrip8.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Size = New System.Drawing.Size(79, 25)
        Me.ToolStrip8.TabIndex = 76
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'IGBT_save_single_IGBT_Model
        '
        Me.IGBT_save_single_IGBT_Model.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IGBT_save_single_IGBT_Model.Image = CType(resources.GetObject("IGBT_save_single_IGBT_Model.Image"), System.Drawing.Image)
        Me.IGBT_save_single_IGBT_Model.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IGBT_save_single_IGBT_Model.Name = "IGBT_save_single_IGBT_Model"
        Me.IGBT_save_single_IGBT_Model.Size = New System.Drawing.Size(23, 22)
        Me.IGBT_save_single_IGBT_Model.Text = "IGBT_save_single_IGBT_Model"
        Me.IGBT_save_single_IGBT_Model.ToolTipText = "save IGBT model single"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(6, 25)
        '
        'IGBT_save_6x_Bruecke_IGBT_Model
        '
        Me.IGBT_save_6x_Bruecke_IGBT_Model.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IGBT_save_6x_Bruecke_IGBT_Model.Image = CType(resources.GetObject("IGBT_save_6x_Bruecke_IGBT_Model.Image"), System.Drawing.Image)
        Me.IGBT_save_6x_Bruecke_IGBT_Model.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IGBT_save_6x_Bruecke_IGBT_Model.Name = "IGBT_save_6x_Bruecke_IGBT_Model"
        Me.IGBT_save_6x_Bruecke_IGBT_Model.Size = New System.Drawing.Size(23, 22)
        Me.IGBT_save_6x_Bruecke_IGBT_Model.Text = "IGBT_save_6x_Bruecke_IGBT_Model"
        Me.IGBT_save_6x_Bruecke_IGBT_Model.ToolTipText = "save IGBT model power bridge"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_Help_IGBT
        '
        Me.ToolStripButton_Help_IGBT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Help_IGBT.Image = CType(resources.GetObject("ToolStripButton_Help_IGBT.Image"), System.Drawing.Image)
        Me.ToolStripButton_Help_IGBT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Help_IGBT.Name = "ToolStripButton_Help_IGBT"
        Me.ToolStripButton_Help_IGBT.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton_Help_IGBT.Text = "Help IGBT"
        Me.ToolStripButton_Help_IGBT.ToolTipText = "help IGBT"
        '
        'Modelle_TransistorMOSFET_Panel
        '
        Me.Modelle_TransistorMOSFET_Panel.BackColor = System.Drawing.Color.Teal
        Me.Modelle_TransistorMOSFET_Panel.Controls.Add(Me.TabControl_TransistorMOSFET_Kurven)
        Me.Modelle_TransistorMOSFET_Panel.Controls.Add(Me.ToolStrip7)
        Me.Modelle_TransistorMOSFET_Panel.Location = New System.Drawing.Point(18, 205)
        Me.Modelle_TransistorMOSFET_Panel.Name = "Modelle_TransistorMOSFET_Panel"
        Me.Modelle_TransistorMOSFET_Panel.Size = New System.Drawing.Size(83, 55)
        Me.Modelle_TransistorMOSFET_Panel.TabIndex = 80
        '
        'TabControl_TransistorMOSFET_Kurven
        '
        Me.TabControl_TransistorMOSFET_Kurven.Controls.Add(Me.TabPage9)
        Me.TabControl_TransistorMOSFET_Kurven.Location = New System.Drawing.Point(9, 36)
        Me.TabControl_TransistorMOSFET_Kurven.Name = "TabControl_TransistorMOSFET_Kurven"
        Me.TabControl_TransistorMOSFET_Kurven.SelectedIndex = 0
        Me.TabControl_TransistorMOSFET_Kurven.Size = New System.Drawing.Size(161, 51)
        Me.TabControl_TransistorMOSFET_Kurven.TabIndex = 77
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label259)
        Me.TabPage9.Controls.Add(Me.CheckBox12)
        Me.TabPage9.Controls.Add(Me.CheckBox8)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_bond_wire_S)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_bond_wire_G)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_bond_wire_D)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_bond_wire_S)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_bond_wire_G)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_bond_wire_D)
        Me.TabPage9.Controls.Add(Me.Label197)
        Me.TabPage9.Controls.Add(Me.Label196)
        Me.TabPage9.Controls.Add(Me.Label195)
        Me.TabPage9.Controls.Add(Me.Label194)
        Me.TabPage9.Controls.Add(Me.Label193)
        Me.TabPage9.Controls.Add(Me.Label189)
        Me.TabPage9.Controls.Add(Me.Label188)
        Me.TabPage9.Controls.Add(Me.Label187)
        Me.TabPage9.Controls.Add(Me.Label186)
        Me.TabPage9.Controls.Add(Me.Label185)
        Me.TabPage9.Controls.Add(Me.Label184)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_Qrr)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_Qrr)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_Vr)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_If)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_If)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_Vsd)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_Vsd)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_trr)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_trr)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_pckg_height)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_pckg_height)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_pckg_size)
        Me.TabPage9.Controls.Add(Me.ComboBox_mosfet_pckg_size)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_pckg_width)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_pckg_width)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_Uth)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_Uth)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_Idon)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_Idon)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_Ugson)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_Ugson)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_Rdson)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_Rdson)
        Me.TabPage9.Controls.Add(Me.ComboBox10)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_typ)
        Me.TabPage9.Controls.Add(Me.TextBox_mosfet_name)
        Me.TabPage9.Controls.Add(Me.Label_mosfet_name)
        Me.TabPage9.Controls.Add(Me.Modelle_TransistorMOSFET_Baustelle_Panel)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(153, 25)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "MOSFET"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Label259
        '
        Me.Label259.AutoSize = True
        Me.Label259.Location = New System.Drawing.Point(18, 317)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(151, 13)
        Me.Label259.TabIndex = 134
        Me.Label259.Text = "Drain to Source Voltage max. :"
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Checked = True
        Me.CheckBox12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox12.Location = New System.Drawing.Point(648, 99)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(102, 17)
        Me.CheckBox12.TabIndex = 133
        Me.CheckBox12.Text = "Inductor Rser=0"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Checked = True
        Me.CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8.Location = New System.Drawing.Point(511, 99)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(131, 17)
        Me.CheckBox8.TabIndex = 132
        Me.CheckBox8.Text = "use parasitic for model"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'TextBox_mosfet_bond_wire_S
        '
        Me.TextBox_mosfet_bond_wire_S.Location = New System.Drawing.Point(609, 169)
        Me.TextBox_mosfet_bond_wire_S.Name = "TextBox_mosfet_bond_wire_S"
        Me.TextBox_mosfet_bond_wire_S.Size = New System.Drawing.Size(107, 20)
        Me.TextBox_mosfet_bond_wire_S.TabIndex = 131
        Me.TextBox_mosfet_bond_wire_S.Text = "1e-9"
        '
        'TextBox_mosfet_bond_wire_G
        '
        Me.TextBox_mosfet_bond_wire_G.Location = New System.Drawing.Point(609, 145)
        Me.TextBox_mosfet_bond_wire_G.Name = "TextBox_mosfet_bond_wire_G"
        Me.TextBox_mosfet_bond_wire_G.Size = New System.Drawing.Size(107, 20)
        Me.TextBox_mosfet_bond_wire_G.TabIndex = 130
        Me.TextBox_mosfet_bond_wire_G.Text = "1e-9"
        '
        'TextBox_mosfet_bond_wire_D
        '
        Me.TextBox_mosfet_bond_wire_D.Location = New System.Drawing.Point(609, 122)
        Me.TextBox_mosfet_bond_wire_D.Name = "TextBox_mosfet_bond_wire_D"
        Me.TextBox_mosfet_bond_wire_D.Size = New System.Drawing.Size(107, 20)
        Me.TextBox_mosfet_bond_wire_D.TabIndex = 129
        Me.TextBox_mosfet_bond_wire_D.Text = "1e-9"
        '
        'Label_mosfet_bond_wire_S
        '
        Me.Label_mosfet_bond_wire_S.AutoSize = True
        Me.Label_mosfet_bond_wire_S.Location = New System.Drawing.Point(508, 172)
        Me.Label_mosfet_bond_wire_S.Name = "Label_mosfet_bond_wire_S"
        Me.Label_mosfet_bond_wire_S.Size = New System.Drawing.Size(97, 13)
        Me.Label_mosfet_bond_wire_S.TabIndex = 128
        Me.Label_mosfet_bond_wire_S.Text = "bond wire source : "
        '
        'Label_mosfet_bond_wire_G
        '
        Me.Label_mosfet_bond_wire_G.AutoSize = True
        Me.Label_mosfet_bond_wire_G.Location = New System.Drawing.Point(519, 149)
        Me.Label_mosfet_bond_wire_G.Name = "Label_mosfet_bond_wire_G"
        Me.Label_mosfet_bond_wire_G.Size = New System.Drawing.Size(86, 13)
        Me.Label_mosfet_bond_wire_G.TabIndex = 127
        Me.Label_mosfet_bond_wire_G.Text = "bond wire gate : "
        '
        'Label_mosfet_bond_wire_D
        '
        Me.Label_mosfet_bond_wire_D.AutoSize = True
        Me.Label_mosfet_bond_wire_D.Location = New System.Drawing.Point(517, 125)
        Me.Label_mosfet_bond_wire_D.Name = "Label_mosfet_bond_wire_D"
        Me.Label_mosfet_bond_wire_D.Size = New System.Drawing.Size(88, 13)
        Me.Label_mosfet_bond_wire_D.TabIndex = 126
        Me.Label_mosfet_bond_wire_D.Text = "bond wire drain : "
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Location = New System.Drawing.Point(747, 311)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(20, 13)
        Me.Label197.TabIndex = 125
        Me.Label197.Text = "[C]"
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(747, 259)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(20, 13)
        Me.Label196.TabIndex = 124
        Me.Label196.Text = "[A]"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(313, 317)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(20, 13)
        Me.Label195.TabIndex = 123
        Me.Label195.Text = "[V]"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(747, 233)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(20, 13)
        Me.Label194.TabIndex = 122
        Me.Label194.Text = "[V]"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(747, 285)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(18, 13)
        Me.Label193.TabIndex = 121
        Me.Label193.Text = "[s]"
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(313, 290)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(20, 13)
        Me.Label189.TabIndex = 120
        Me.Label189.Text = "[V]"
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Location = New System.Drawing.Point(313, 264)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(20, 13)
        Me.Label188.TabIndex = 119
        Me.Label188.Text = "[A]"
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(313, 237)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(20, 13)
        Me.Label187.TabIndex = 118
        Me.Label187.Text = "[V]"
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(313, 211)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(35, 13)
        Me.Label186.TabIndex = 117
        Me.Label186.Text = "[Ohm]"
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Location = New System.Drawing.Point(313, 149)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(21, 13)
        Me.Label185.TabIndex = 116
        Me.Label185.Text = "[m]"
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(313, 125)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(21, 13)
        Me.Label184.TabIndex = 115
        Me.Label184.Text = "[m]"
        '
        'TextBox_mosfet_Qrr
        '
        Me.TextBox_mosfet_Qrr.Location = New System.Drawing.Point(609, 308)
        Me.TextBox_mosfet_Qrr.Name = "TextBox_mosfet_Qrr"
        Me.TextBox_mosfet_Qrr.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_Qrr.TabIndex = 114
        Me.TextBox_mosfet_Qrr.Text = "2e-6"
        '
        'Label_mosfet_Qrr
        '
        Me.Label_mosfet_Qrr.AutoSize = True
        Me.Label_mosfet_Qrr.Location = New System.Drawing.Point(436, 311)
        Me.Label_mosfet_Qrr.Name = "Label_mosfet_Qrr"
        Me.Label_mosfet_Qrr.Size = New System.Drawing.Size(169, 13)
        Me.Label_mosfet_Qrr.TabIndex = 113
        Me.Label_mosfet_Qrr.Text = "QRR Reverse Recovery Charge : "
        '
        'TextBox_mosfet_Vr
        '
        Me.TextBox_mosfet_Vr.Location = New System.Drawing.Point(175, 314)
        Me.TextBox_mosfet_Vr.Name = "TextBox_mosfet_Vr"
        Me.TextBox_mosfet_Vr.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_Vr.TabIndex = 112
        Me.TextBox_mosfet_Vr.Text = "55"
        '
        'TextBox_mosfet_If
        '
        Me.TextBox_mosfet_If.Location = New System.Drawing.Point(609, 256)
        Me.TextBox_mosfet_If.Name = "TextBox_mosfet_If"
        Me.TextBox_mosfet_If.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_If.TabIndex = 111
        Me.TextBox_mosfet_If.Text = "46"
        '
        'Label_mosfet_If
        '
        Me.Label_mosfet_If.AutoSize = True
        Me.Label_mosfet_If.Location = New System.Drawing.Point(361, 259)
        Me.Label_mosfet_If.Name = "Label_mosfet_If"
        Me.Label_mosfet_If.Size = New System.Drawing.Size(242, 13)
        Me.Label_mosfet_If.TabIndex = 110
        Me.Label_mosfet_If.Text = "Body Diode Forward current @ Forward Voltage : "
        '
        'TextBox_mosfet_Vsd
        '
        Me.TextBox_mosfet_Vsd.Location = New System.Drawing.Point(609, 230)
        Me.TextBox_mosfet_Vsd.Name = "TextBox_mosfet_Vsd"
        Me.TextBox_mosfet_Vsd.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_Vsd.TabIndex = 109
        Me.TextBox_mosfet_Vsd.Text = "1"
        '
        'Label_mosfet_Vsd
        '
        Me.Label_mosfet_Vsd.AutoSize = True
        Me.Label_mosfet_Vsd.Location = New System.Drawing.Point(452, 233)
        Me.Label_mosfet_Vsd.Name = "Label_mosfet_Vsd"
        Me.Label_mosfet_Vsd.Size = New System.Drawing.Size(151, 13)
        Me.Label_mosfet_Vsd.TabIndex = 108
        Me.Label_mosfet_Vsd.Text = "Body Diode Forward Voltage : "
        '
        'TextBox_mosfet_trr
        '
        Me.TextBox_mosfet_trr.Location = New System.Drawing.Point(609, 282)
        Me.TextBox_mosfet_trr.Name = "TextBox_mosfet_trr"
        Me.TextBox_mosfet_trr.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_trr.TabIndex = 107
        Me.TextBox_mosfet_trr.Text = "210e-9"
        '
        'Label_mosfet_trr
        '
        Me.Label_mosfet_trr.AutoSize = True
        Me.Label_mosfet_trr.Location = New System.Drawing.Point(488, 285)
        Me.Label_mosfet_trr.Name = "Label_mosfet_trr"
        Me.Label_mosfet_trr.Size = New System.Drawing.Size(117, 13)
        Me.Label_mosfet_trr.TabIndex = 106
        Me.Label_mosfet_trr.Text = "reverse recovery time : "
        '
        'TextBox_mosfet_pckg_height
        '
        Me.TextBox_mosfet_pckg_height.Location = New System.Drawing.Point(175, 146)
        Me.TextBox_mosfet_pckg_height.Name = "TextBox_mosfet_pckg_height"
        Me.TextBox_mosfet_pckg_height.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_pckg_height.TabIndex = 105
        Me.TextBox_mosfet_pckg_height.Text = "21e-3"
        '
        'Label_mosfet_pckg_height
        '
        Me.Label_mosfet_pckg_height.AutoSize = True
        Me.Label_mosfet_pckg_height.Location = New System.Drawing.Point(79, 149)
        Me.Label_mosfet_pckg_height.Name = "Label_mosfet_pckg_height"
        Me.Label_mosfet_pckg_height.Size = New System.Drawing.Size(90, 13)
        Me.Label_mosfet_pckg_height.TabIndex = 104
        Me.Label_mosfet_pckg_height.Text = "package height : "
        '
        'Label_mosfet_pckg_size
        '
        Me.Label_mosfet_pckg_size.AutoSize = True
        Me.Label_mosfet_pckg_size.Location = New System.Drawing.Point(90, 101)
        Me.Label_mosfet_pckg_size.Name = "Label_mosfet_pckg_size"
        Me.Label_mosfet_pckg_size.Size = New System.Drawing.Size(79, 13)
        Me.Label_mosfet_pckg_size.TabIndex = 103
        Me.Label_mosfet_pckg_size.Text = "package size : "
        '
        'ComboBox_mosfet_pckg_size
        '
        Me.ComboBox_mosfet_pckg_size.FormattingEnabled = True
        Me.ComboBox_mosfet_pckg_size.Location = New System.Drawing.Point(175, 98)
        Me.ComboBox_mosfet_pckg_size.Name = "ComboBox_mosfet_pckg_size"
        Me.ComboBox_mosfet_pckg_size.Size = New System.Drawing.Size(132, 21)
        Me.ComboBox_mosfet_pckg_size.TabIndex = 102
        Me.ComboBox_mosfet_pckg_size.Text = "TO247"
        '
        'TextBox_mosfet_pckg_width
        '
        Me.TextBox_mosfet_pckg_width.Location = New System.Drawing.Point(175, 122)
        Me.TextBox_mosfet_pckg_width.Name = "TextBox_mosfet_pckg_width"
        Me.TextBox_mosfet_pckg_width.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_pckg_width.TabIndex = 101
        Me.TextBox_mosfet_pckg_width.Text = "16e-3"
        '
        'Label_mosfet_pckg_width
        '
        Me.Label_mosfet_pckg_width.AutoSize = True
        Me.Label_mosfet_pckg_width.Location = New System.Drawing.Point(83, 125)
        Me.Label_mosfet_pckg_width.Name = "Label_mosfet_pckg_width"
        Me.Label_mosfet_pckg_width.Size = New System.Drawing.Size(86, 13)
        Me.Label_mosfet_pckg_width.TabIndex = 100
        Me.Label_mosfet_pckg_width.Text = "package width : "
        '
        'TextBox_mosfet_Uth
        '
        Me.TextBox_mosfet_Uth.Location = New System.Drawing.Point(175, 287)
        Me.TextBox_mosfet_Uth.Name = "TextBox_mosfet_Uth"
        Me.TextBox_mosfet_Uth.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_Uth.TabIndex = 99
        Me.TextBox_mosfet_Uth.Text = "4"
        '
        'Label_mosfet_Uth
        '
        Me.Label_mosfet_Uth.AutoSize = True
        Me.Label_mosfet_Uth.Location = New System.Drawing.Point(47, 290)
        Me.Label_mosfet_Uth.Name = "Label_mosfet_Uth"
        Me.Label_mosfet_Uth.Size = New System.Drawing.Size(122, 13)
        Me.Label_mosfet_Uth.TabIndex = 98
        Me.Label_mosfet_Uth.Text = "gate-threshold Voltage : "
        '
        'TextBox_mosfet_Idon
        '
        Me.TextBox_mosfet_Idon.Location = New System.Drawing.Point(175, 261)
        Me.TextBox_mosfet_Idon.Name = "TextBox_mosfet_Idon"
        Me.TextBox_mosfet_Idon.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_Idon.TabIndex = 97
        Me.TextBox_mosfet_Idon.Text = "29"
        '
        'Label_mosfet_Idon
        '
        Me.Label_mosfet_Idon.AutoSize = True
        Me.Label_mosfet_Idon.Location = New System.Drawing.Point(7, 264)
        Me.Label_mosfet_Idon.Name = "Label_mosfet_Idon"
        Me.Label_mosfet_Idon.Size = New System.Drawing.Size(164, 13)
        Me.Label_mosfet_Idon.TabIndex = 96
        Me.Label_mosfet_Idon.Text = "drain- current for on-Resistance : "
        '
        'Label_mosfet_Ugson
        '
        Me.Label_mosfet_Ugson.AutoSize = True
        Me.Label_mosfet_Ugson.Location = New System.Drawing.Point(33, 237)
        Me.Label_mosfet_Ugson.Name = "Label_mosfet_Ugson"
        Me.Label_mosfet_Ugson.Size = New System.Drawing.Size(134, 13)
        Me.Label_mosfet_Ugson.TabIndex = 95
        Me.Label_mosfet_Ugson.Text = "U(G,S) for on-Resistance : "
        '
        'TextBox_mosfet_Ugson
        '
        Me.TextBox_mosfet_Ugson.Location = New System.Drawing.Point(175, 234)
        Me.TextBox_mosfet_Ugson.Name = "TextBox_mosfet_Ugson"
        Me.TextBox_mosfet_Ugson.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_Ugson.TabIndex = 94
        Me.TextBox_mosfet_Ugson.Text = "10"
        '
        'TextBox_mosfet_Rdson
        '
        Me.TextBox_mosfet_Rdson.Location = New System.Drawing.Point(175, 208)
        Me.TextBox_mosfet_Rdson.Name = "TextBox_mosfet_Rdson"
        Me.TextBox_mosfet_Rdson.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_Rdson.TabIndex = 93
        Me.TextBox_mosfet_Rdson.Text = "50e-3"
        '
        'Label_mosfet_Rdson
        '
        Me.Label_mosfet_Rdson.AutoSize = True
        Me.Label_mosfet_Rdson.Location = New System.Drawing.Point(83, 211)
        Me.Label_mosfet_Rdson.Name = "Label_mosfet_Rdson"
        Me.Label_mosfet_Rdson.Size = New System.Drawing.Size(84, 13)
        Me.Label_mosfet_Rdson.TabIndex = 92
        Me.Label_mosfet_Rdson.Text = "on-Resistance : "
        '
        'ComboBox10
        '
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"n-mos"})
        Me.ComboBox10.Location = New System.Drawing.Point(266, 49)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(108, 21)
        Me.ComboBox10.TabIndex = 91
        Me.ComboBox10.Text = "n-mos"
        '
        'Label_mosfet_typ
        '
        Me.Label_mosfet_typ.AutoSize = True
        Me.Label_mosfet_typ.Location = New System.Drawing.Point(233, 53)
        Me.Label_mosfet_typ.Name = "Label_mosfet_typ"
        Me.Label_mosfet_typ.Size = New System.Drawing.Size(27, 13)
        Me.Label_mosfet_typ.TabIndex = 90
        Me.Label_mosfet_typ.Text = "typ :"
        '
        'TextBox_mosfet_name
        '
        Me.TextBox_mosfet_name.Location = New System.Drawing.Point(68, 50)
        Me.TextBox_mosfet_name.Name = "TextBox_mosfet_name"
        Me.TextBox_mosfet_name.Size = New System.Drawing.Size(132, 20)
        Me.TextBox_mosfet_name.TabIndex = 89
        Me.TextBox_mosfet_name.Text = "SPW47N60CFD"
        '
        'Label_mosfet_name
        '
        Me.Label_mosfet_name.AutoSize = True
        Me.Label_mosfet_name.Location = New System.Drawing.Point(23, 53)
        Me.Label_mosfet_name.Name = "Label_mosfet_name"
        Me.Label_mosfet_name.Size = New System.Drawing.Size(39, 13)
        Me.Label_mosfet_name.TabIndex = 88
        Me.Label_mosfet_name.Text = "name :"
        '
        'Modelle_TransistorMOSFET_Baustelle_Panel
        '
        Me.Modelle_TransistorMOSFET_Baustelle_Panel.Controls.Add(Me.PictureBox6)
        Me.Modelle_TransistorMOSFET_Baustelle_Panel.Location = New System.Drawing.Point(698, 296)
        Me.Modelle_TransistorMOSFET_Baustelle_Panel.Name = "Modelle_TransistorMOSFET_Baustelle_Panel"
        Me.Modelle_TransistorMOSFET_Baustelle_Panel.Size = New System.Drawing.Size(71, 75)
        Me.Modelle_TransistorMOSFET_Baustelle_Panel.TabIndex = 87
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(18, 15)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 0
        Me.PictureBox6.TabStop = False
        '
        'ToolStrip7
        '
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton20, Me.ToolStripSeparator27, Me.ToolStripButton21, Me.ToolStripSeparator28, Me.ToolStripButton22, Me.ToolStripSeparator29, Me.ToolStripButton_help_MOSFET})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(83, 25)
        Me.ToolStrip7.TabIndex = 76
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton20.Text = "ToolStripButton1"
        Me.ToolStripButton20.ToolTipText = "open XY Date"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton21.Text = "ToolStripButton2"
        Me.ToolStripButton21.ToolTipText = "insert XY Data from clipboard"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), System.Drawing.Image)
        Me.ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton22.Text = "ToolStripButton2"
        Me.ToolStripButton22.ToolTipText = "settings"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_help_MOSFET
        '
        Me.ToolStripButton_help_MOSFET.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_help_MOSFET.Image = CType(resources.GetObject("ToolStripButton_help_MOSFET.Image"), System.Drawing.Image)
        Me.ToolStripButton_help_MOSFET.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_help_MOSFET.Name = "ToolStripButton_help_MOSFET"
        Me.ToolStripButton_help_MOSFET.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton_help_MOSFET.Text = "ToolStripButton3"
        Me.ToolStripButton_help_MOSFET.ToolTipText = "help"
        '
        'Modelle_Controller_Panel
        '
        Me.Modelle_Controller_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Modelle_Controller_Panel.Controls.Add(Me.TabControl_TransistorBipolar_Kurven)
        Me.Modelle_Controller_Panel.Controls.Add(Me.ToolStrip5)
        Me.Modelle_Controller_Panel.Location = New System.Drawing.Point(13, 432)
        Me.Modelle_Controller_Panel.Name = "Modelle_Controller_Panel"
        Me.Modelle_Controller_Panel.Size = New System.Drawing.Size(75, 87)
        Me.Modelle_Controller_Panel.TabIndex = 78
        '
        'TabControl_TransistorBipolar_Kurven
        '
        Me.TabControl_TransistorBipolar_Kurven.Controls.Add(Me.TabPage5)
        Me.TabControl_TransistorBipolar_Kurven.Controls.Add(Me.TabPage1)
        Me.TabControl_TransistorBipolar_Kurven.Controls.Add(Me.TabPage2)
        Me.TabControl_TransistorBipolar_Kurven.Location = New System.Drawing.Point(3, 28)
        Me.TabControl_TransistorBipolar_Kurven.Name = "TabControl_TransistorBipolar_Kurven"
        Me.TabControl_TransistorBipolar_Kurven.SelectedIndex = 0
        Me.TabControl_TransistorBipolar_Kurven.Size = New System.Drawing.Size(132, 58)
        Me.TabControl_TransistorBipolar_Kurven.TabIndex = 77
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Modelle_TransistorBipolar_Baustelle_Panel)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(124, 32)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "PWM Controller"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Modelle_TransistorBipolar_Baustelle_Panel
        '
        Me.Modelle_TransistorBipolar_Baustelle_Panel.Controls.Add(Me.PictureBox3)
        Me.Modelle_TransistorBipolar_Baustelle_Panel.Location = New System.Drawing.Point(17, -11)
        Me.Modelle_TransistorBipolar_Baustelle_Panel.Name = "Modelle_TransistorBipolar_Baustelle_Panel"
        Me.Modelle_TransistorBipolar_Baustelle_Panel.Size = New System.Drawing.Size(200, 200)
        Me.Modelle_TransistorBipolar_Baustelle_Panel.TabIndex = 87
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(18, 15)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(124, 32)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "SIN Controller"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(124, 32)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "FOC Controller"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ToolStrip5
        '
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton12, Me.ToolStripSeparator21, Me.ToolStripButton13, Me.ToolStripSeparator22, Me.ToolStripButton14, Me.ToolStripSeparator23, Me.ToolStripButton_Help_Controller})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(75, 25)
        Me.ToolStrip5.TabIndex = 76
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton12.Text = "ToolStripButton1"
        Me.ToolStripButton12.ToolTipText = "open XY Date"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton13.Text = "ToolStripButton2"
        Me.ToolStripButton13.ToolTipText = "insert XY Data from clipboard"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton14.Text = "ToolStripButton2"
        Me.ToolStripButton14.ToolTipText = "settings"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_Help_Controller
        '
        Me.ToolStripButton_Help_Controller.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Help_Controller.Image = CType(resources.GetObject("ToolStripButton_Help_Controller.Image"), System.Drawing.Image)
        Me.ToolStripButton_Help_Controller.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Help_Controller.Name = "ToolStripButton_Help_Controller"
        Me.ToolStripButton_Help_Controller.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton_Help_Controller.Text = "ToolStripButton3"
        Me.ToolStripButton_Help_Controller.ToolTipText = "help"
        '
        'Modelle_IBIS_Panel
        '
        Me.Modelle_IBIS_Panel.BackColor = System.Drawing.Color.Gainsboro
        Me.Modelle_IBIS_Panel.Controls.Add(Me.TextBox_IBIS_Daten)
        Me.Modelle_IBIS_Panel.Controls.Add(Me.Panel_IBIS_Kurven)
        Me.Modelle_IBIS_Panel.Controls.Add(Me.Panel_IBIS_Pin_Info)
        Me.Modelle_IBIS_Panel.Controls.Add(Me.ToolStrip_IBIS_Modelle)
        Me.Modelle_IBIS_Panel.Controls.Add(Me.Button4)
        Me.Modelle_IBIS_Panel.Controls.Add(Me.TextBox10)
        Me.Modelle_IBIS_Panel.Location = New System.Drawing.Point(15, 67)
        Me.Modelle_IBIS_Panel.Margin = New System.Windows.Forms.Padding(2)
        Me.Modelle_IBIS_Panel.Name = "Modelle_IBIS_Panel"
        Me.Modelle_IBIS_Panel.Size = New System.Drawing.Size(86, 46)
        Me.Modelle_IBIS_Panel.TabIndex = 2
        Me.Modelle_IBIS_Panel.Visible = False
        '
        'TextBox_IBIS_Daten
        '
        Me.TextBox_IBIS_Daten.Location = New System.Drawing.Point(826, 40)
        Me.TextBox_IBIS_Daten.Multiline = True
        Me.TextBox_IBIS_Daten.Name = "TextBox_IBIS_Daten"
        Me.TextBox_IBIS_Daten.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_IBIS_Daten.Size = New System.Drawing.Size(72, 50)
        Me.TextBox_IBIS_Daten.TabIndex = 77
        Me.TextBox_IBIS_Daten.WordWrap = False
        '
        'Panel_IBIS_Kurven
        '
        Me.Panel_IBIS_Kurven.BackColor = System.Drawing.Color.Transparent
        Me.Panel_IBIS_Kurven.Controls.Add(Me.TabControl_IBIS_Kurven)
        Me.Panel_IBIS_Kurven.Location = New System.Drawing.Point(5, 29)
        Me.Panel_IBIS_Kurven.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_IBIS_Kurven.Name = "Panel_IBIS_Kurven"
        Me.Panel_IBIS_Kurven.Size = New System.Drawing.Size(154, 66)
        Me.Panel_IBIS_Kurven.TabIndex = 80
        '
        'TabControl_IBIS_Kurven
        '
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_Model_Info)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_Power_Clamp)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_GND_Clamp)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_Pullup)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_Pulldown)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_Rising_Waveform)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_Falling_Waveform)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_Mixed_Waveform)
        Me.TabControl_IBIS_Kurven.Controls.Add(Me.TabPage_SpiceModel)
        Me.TabControl_IBIS_Kurven.Location = New System.Drawing.Point(15, 0)
        Me.TabControl_IBIS_Kurven.Name = "TabControl_IBIS_Kurven"
        Me.TabControl_IBIS_Kurven.SelectedIndex = 0
        Me.TabControl_IBIS_Kurven.Size = New System.Drawing.Size(128, 63)
        Me.TabControl_IBIS_Kurven.TabIndex = 0
        '
        'TabPage_Model_Info
        '
        Me.TabPage_Model_Info.Controls.Add(Me.GroupBox6)
        Me.TabPage_Model_Info.Controls.Add(Me.GroupBox5)
        Me.TabPage_Model_Info.Controls.Add(Me.GroupBox4)
        Me.TabPage_Model_Info.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Model_Info.Name = "TabPage_Model_Info"
        Me.TabPage_Model_Info.Size = New System.Drawing.Size(120, 37)
        Me.TabPage_Model_Info.TabIndex = 7
        Me.TabPage_Model_Info.Text = "Model Info"
        Me.TabPage_Model_Info.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Model_Info_dV_dt_fall_Max_TXB_100)
        Me.GroupBox6.Controls.Add(Me.Model_Info_dV_dt_fall_Typ_TXB_100)
        Me.GroupBox6.Controls.Add(Me.Model_Info_dV_dt_fall_Min_TXB_100)
        Me.GroupBox6.Controls.Add(Me.Model_Info_dV_dt_rise_Max_TXB_100)
        Me.GroupBox6.Controls.Add(Me.Model_Info_dV_dt_rise_Typ_TXB_100)
        Me.GroupBox6.Controls.Add(Me.Model_Info_dV_dt_rise_Min_TXB_100)
        Me.GroupBox6.Controls.Add(Me.Label39)
        Me.GroupBox6.Controls.Add(Me.Label40)
        Me.GroupBox6.Controls.Add(Me.Label41)
        Me.GroupBox6.Controls.Add(Me.Label42)
        Me.GroupBox6.Controls.Add(Me.Label43)
        Me.GroupBox6.Location = New System.Drawing.Point(24, 129)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(661, 106)
        Me.GroupBox6.TabIndex = 90
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Ramp Info 0/100 calculate"
        '
        'Model_Info_dV_dt_fall_Max_TXB_100
        '
        Me.Model_Info_dV_dt_fall_Max_TXB_100.Location = New System.Drawing.Point(397, 69)
        Me.Model_Info_dV_dt_fall_Max_TXB_100.Name = "Model_Info_dV_dt_fall_Max_TXB_100"
        Me.Model_Info_dV_dt_fall_Max_TXB_100.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_fall_Max_TXB_100.TabIndex = 11
        '
        'Model_Info_dV_dt_fall_Typ_TXB_100
        '
        Me.Model_Info_dV_dt_fall_Typ_TXB_100.Location = New System.Drawing.Point(257, 69)
        Me.Model_Info_dV_dt_fall_Typ_TXB_100.Name = "Model_Info_dV_dt_fall_Typ_TXB_100"
        Me.Model_Info_dV_dt_fall_Typ_TXB_100.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_fall_Typ_TXB_100.TabIndex = 10
        '
        'Model_Info_dV_dt_fall_Min_TXB_100
        '
        Me.Model_Info_dV_dt_fall_Min_TXB_100.Location = New System.Drawing.Point(117, 69)
        Me.Model_Info_dV_dt_fall_Min_TXB_100.Name = "Model_Info_dV_dt_fall_Min_TXB_100"
        Me.Model_Info_dV_dt_fall_Min_TXB_100.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_fall_Min_TXB_100.TabIndex = 9
        '
        'Model_Info_dV_dt_rise_Max_TXB_100
        '
        Me.Model_Info_dV_dt_rise_Max_TXB_100.Location = New System.Drawing.Point(397, 37)
        Me.Model_Info_dV_dt_rise_Max_TXB_100.Name = "Model_Info_dV_dt_rise_Max_TXB_100"
        Me.Model_Info_dV_dt_rise_Max_TXB_100.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_rise_Max_TXB_100.TabIndex = 8
        '
        'Model_Info_dV_dt_rise_Typ_TXB_100
        '
        Me.Model_Info_dV_dt_rise_Typ_TXB_100.Location = New System.Drawing.Point(257, 37)
        Me.Model_Info_dV_dt_rise_Typ_TXB_100.Name = "Model_Info_dV_dt_rise_Typ_TXB_100"
        Me.Model_Info_dV_dt_rise_Typ_TXB_100.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_rise_Typ_TXB_100.TabIndex = 7
        '
        'Model_Info_dV_dt_rise_Min_TXB_100
        '
        Me.Model_Info_dV_dt_rise_Min_TXB_100.Location = New System.Drawing.Point(117, 37)
        Me.Model_Info_dV_dt_rise_Min_TXB_100.Name = "Model_Info_dV_dt_rise_Min_TXB_100"
        Me.Model_Info_dV_dt_rise_Min_TXB_100.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_rise_Min_TXB_100.TabIndex = 6
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(434, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(51, 13)
        Me.Label39.TabIndex = 5
        Me.Label39.Text = "Maximum"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(304, 13)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(25, 13)
        Me.Label40.TabIndex = 4
        Me.Label40.Text = "Typ"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(156, 13)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(48, 13)
        Me.Label41.TabIndex = 3
        Me.Label41.Text = "Minimum"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(57, 72)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(50, 13)
        Me.Label42.TabIndex = 1
        Me.Label42.Text = "dV/dt fall"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(55, 40)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 13)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "dV/dt rise"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Model_Info_dV_dt_fall_Max_TXB)
        Me.GroupBox5.Controls.Add(Me.Model_Info_dV_dt_fall_Typ_TXB)
        Me.GroupBox5.Controls.Add(Me.Model_Info_dV_dt_fall_Min_TXB)
        Me.GroupBox5.Controls.Add(Me.Model_Info_dV_dt_rise_Max_TXB)
        Me.GroupBox5.Controls.Add(Me.Model_Info_dV_dt_rise_Typ_TXB)
        Me.GroupBox5.Controls.Add(Me.Model_Info_dV_dt_rise_Min_TXB)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Location = New System.Drawing.Point(20, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(661, 106)
        Me.GroupBox5.TabIndex = 89
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Ramp Info 20/80"
        '
        'Model_Info_dV_dt_fall_Max_TXB
        '
        Me.Model_Info_dV_dt_fall_Max_TXB.Location = New System.Drawing.Point(397, 69)
        Me.Model_Info_dV_dt_fall_Max_TXB.Name = "Model_Info_dV_dt_fall_Max_TXB"
        Me.Model_Info_dV_dt_fall_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_fall_Max_TXB.TabIndex = 11
        '
        'Model_Info_dV_dt_fall_Typ_TXB
        '
        Me.Model_Info_dV_dt_fall_Typ_TXB.Location = New System.Drawing.Point(257, 69)
        Me.Model_Info_dV_dt_fall_Typ_TXB.Name = "Model_Info_dV_dt_fall_Typ_TXB"
        Me.Model_Info_dV_dt_fall_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_fall_Typ_TXB.TabIndex = 10
        '
        'Model_Info_dV_dt_fall_Min_TXB
        '
        Me.Model_Info_dV_dt_fall_Min_TXB.Location = New System.Drawing.Point(117, 69)
        Me.Model_Info_dV_dt_fall_Min_TXB.Name = "Model_Info_dV_dt_fall_Min_TXB"
        Me.Model_Info_dV_dt_fall_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_fall_Min_TXB.TabIndex = 9
        '
        'Model_Info_dV_dt_rise_Max_TXB
        '
        Me.Model_Info_dV_dt_rise_Max_TXB.Location = New System.Drawing.Point(397, 37)
        Me.Model_Info_dV_dt_rise_Max_TXB.Name = "Model_Info_dV_dt_rise_Max_TXB"
        Me.Model_Info_dV_dt_rise_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_rise_Max_TXB.TabIndex = 8
        '
        'Model_Info_dV_dt_rise_Typ_TXB
        '
        Me.Model_Info_dV_dt_rise_Typ_TXB.Location = New System.Drawing.Point(257, 37)
        Me.Model_Info_dV_dt_rise_Typ_TXB.Name = "Model_Info_dV_dt_rise_Typ_TXB"
        Me.Model_Info_dV_dt_rise_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_rise_Typ_TXB.TabIndex = 7
        '
        'Model_Info_dV_dt_rise_Min_TXB
        '
        Me.Model_Info_dV_dt_rise_Min_TXB.Location = New System.Drawing.Point(117, 37)
        Me.Model_Info_dV_dt_rise_Min_TXB.Name = "Model_Info_dV_dt_rise_Min_TXB"
        Me.Model_Info_dV_dt_rise_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_dV_dt_rise_Min_TXB.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(434, 13)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 13)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Maximum"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(304, 13)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(25, 13)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Typ"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(156, 13)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(48, 13)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Minimum"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(57, 72)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(50, 13)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "dV/dt fall"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(55, 40)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(53, 13)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "dV/dt rise"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Model_Info_C_comp_Max_TXB)
        Me.GroupBox4.Controls.Add(Me.Model_Info_C_comp_Typ_TXB)
        Me.GroupBox4.Controls.Add(Me.Model_Info_C_comp_Min_TXB)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Location = New System.Drawing.Point(20, 251)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(661, 83)
        Me.GroupBox4.TabIndex = 88
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Capacitance Info"
        '
        'Model_Info_C_comp_Max_TXB
        '
        Me.Model_Info_C_comp_Max_TXB.Location = New System.Drawing.Point(397, 43)
        Me.Model_Info_C_comp_Max_TXB.Name = "Model_Info_C_comp_Max_TXB"
        Me.Model_Info_C_comp_Max_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_C_comp_Max_TXB.TabIndex = 8
        '
        'Model_Info_C_comp_Typ_TXB
        '
        Me.Model_Info_C_comp_Typ_TXB.Location = New System.Drawing.Point(257, 43)
        Me.Model_Info_C_comp_Typ_TXB.Name = "Model_Info_C_comp_Typ_TXB"
        Me.Model_Info_C_comp_Typ_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_C_comp_Typ_TXB.TabIndex = 7
        '
        'Model_Info_C_comp_Min_TXB
        '
        Me.Model_Info_C_comp_Min_TXB.Location = New System.Drawing.Point(117, 43)
        Me.Model_Info_C_comp_Min_TXB.Name = "Model_Info_C_comp_Min_TXB"
        Me.Model_Info_C_comp_Min_TXB.Size = New System.Drawing.Size(120, 20)
        Me.Model_Info_C_comp_Min_TXB.TabIndex = 6
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(434, 19)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 13)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "Maximum"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(304, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(25, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Typ"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(156, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(48, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Minimum"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(62, 46)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "C_comp"
        '
    End Sub

End Class
