Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_dBuV))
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
        Me.SplitContainer3.Size = New System.Drawing.Size(473, 718)
        Me.SplitContainer3.SplitterDistance = 520
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TabControl1)
        Me.Panel3.Controls.Add(Me.ToolStrip2)
        Me.Panel3.Controls.Add(Me.Text_Box_tmp)
        Me.Panel3.Controls.Add(Me.Button5)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(473, 520)
        Me.Panel3.TabIndex = 0
        '
        'Text_Box_tmp
        '
        Me.Text_Box_tmp.Location = New System.Drawing.Point(300, 3)
        Me.Text_Box_tmp.Multiline = True
        Me.Text_Box_tmp.Name = "Text_Box_tmp"
        Me.Text_Box_tmp.Size = New System.Drawing.Size(40, 20)
        Me.Text_Box_tmp.TabIndex = 8
        Me.Text_Box_tmp.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(345, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(20, 20)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "5"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(370, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(20, 20)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(395, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 20)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(420, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(20, 20)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(445, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.dBuV_open_Daten_ToolStripButton2, Me.ToolStripSeparator23, Me.dBuV_Settings_ToolStripButton2, Me.ToolStripSeparator25, Me.ToolStripButton1, Me.ToolStripSeparator29, Me.ToolStripLabel2, Me.dBuV_Help_ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(473, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'dBuV_open_Daten_ToolStripButton2
        '
        Me.dBuV_open_Daten_ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.dBuV_open_Daten_ToolStripButton2.Image = CType(resources.GetObject("dBuV_open_Daten_ToolStripButton2.Image"), System.Drawing.Image)
        Me.dBuV_open_Daten_ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.dBuV_open_Daten_ToolStripButton2.Name = "dBuV_open_Daten_ToolStripButton2"
        Me.dBuV_open_Daten_ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.dBuV_open_Daten_ToolStripButton2.Text = "dBuV_open_Daten_ToolStripButton2"
        Me.dBuV_open_Daten_ToolStripButton2.ToolTipText = "open data"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 25)
        '
        'dBuV_Settings_ToolStripButton2
        '
        Me.dBuV_Settings_ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.dBuV_Settings_ToolStripButton2.Image = CType(resources.GetObject("dBuV_Settings_ToolStripButton2.Image"), System.Drawing.Image)
        Me.dBuV_Settings_ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.dBuV_Settings_ToolStripButton2.Name = "dBuV_Settings_ToolStripButton2"
        Me.dBuV_Settings_ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.dBuV_Settings_ToolStripButton2.Text = "dBuV_Settings_ToolStripButton2"
        Me.dBuV_Settings_ToolStripButton2.ToolTipText = "settings"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "font"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(0, 22)
        '
        'dBuV_Help_ToolStripButton3
        '
        Me.dBuV_Help_ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.dBuV_Help_ToolStripButton3.Image = CType(resources.GetObject("dBuV_Help_ToolStripButton3.Image"), System.Drawing.Image)
        Me.dBuV_Help_ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.dBuV_Help_ToolStripButton3.Name = "dBuV_Help_ToolStripButton3"
        Me.dBuV_Help_ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.dBuV_Help_ToolStripButton3.Text = "dBuV_Help_ToolStripButton3"
        Me.dBuV_Help_ToolStripButton3.ToolTipText = "help"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(470, 480)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Draw_Mode_kompression__Time_Label34)
        Me.TabPage1.Controls.Add(Me.PictureBox_dBuV_clipboard_Zeitdaten)
        Me.TabPage1.Controls.Add(Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2)
        Me.TabPage1.Controls.Add(Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2)
        Me.TabPage1.Controls.Add(Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2)
        Me.TabPage1.Controls.Add(Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2)
        Me.TabPage1.Controls.Add(Me.PictureBox_dBuV_Zeitdaten_Marker)
        Me.TabPage1.Controls.Add(Me.PictureBox_dBuV_Zeitdaten_Legende)
        Me.TabPage1.Controls.Add(Me.PictureBox_dBuV_Zeitdaten)
        Me.TabPage1.Controls.Add(Me.dBuV_Settings_Zeitdaten_GroupBox)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(462, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "time signals"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Draw_Mode_kompression__Time_Label34
        '
        Me.Draw_Mode_kompression__Time_Label34.AutoSize = True
        Me.Draw_Mode_kompression__Time_Label34.Location = New System.Drawing.Point(10, 5)
        Me.Draw_Mode_kompression__Time_Label34.Name = "Draw_Mode_kompression__Time_Label34"
        Me.Draw_Mode_kompression__Time_Label34.Size = New System.Drawing.Size(130, 13)
        Me.Draw_Mode_kompression__Time_Label34.TabIndex = 9
        Me.Draw_Mode_kompression__Time_Label34.Text = "draw mode compress"
        Me.Draw_Mode_kompression__Time_Label34.Visible = False
        '
        'PictureBox_dBuV_clipboard_Zeitdaten
        '
        Me.PictureBox_dBuV_clipboard_Zeitdaten.Location = New System.Drawing.Point(20, 60)
        Me.PictureBox_dBuV_clipboard_Zeitdaten.Name = "PictureBox_dBuV_clipboard_Zeitdaten"
        Me.PictureBox_dBuV_clipboard_Zeitdaten.Size = New System.Drawing.Size(800, 500)
        Me.PictureBox_dBuV_clipboard_Zeitdaten.TabIndex = 8
        Me.PictureBox_dBuV_clipboard_Zeitdaten.TabStop = False
        Me.PictureBox_dBuV_clipboard_Zeitdaten.Visible = False
        '
        'outside_schneide_Zeit_Signal_start_Zeit_PictureBox2
        '
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Image = CType(resources.GetObject("outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Image"), System.Drawing.Image)
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Location = New System.Drawing.Point(60, 200)
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Name = "outside_schneide_Zeit_Signal_start_Zeit_PictureBox2"
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.TabIndex = 4
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.TabStop = False
        Me.outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        '
        'outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2
        '
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Image = CType(resources.GetObject("outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Image"), System.Drawing.Image)
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Location = New System.Drawing.Point(80, 200)
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Name = "outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2"
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.TabIndex = 5
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.TabStop = False
        Me.outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        '
        'inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2
        '
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Image = CType(resources.GetObject("inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Image"), System.Drawing.Image)
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Location = New System.Drawing.Point(100, 200)
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Name = "inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2"
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.TabIndex = 6
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.TabStop = False
        Me.inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
        '
        'inside_schneide_Zeit_Signal_start_Zeit_PictureBox2
        '
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Image = CType(resources.GetObject("inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Image"), System.Drawing.Image)
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Location = New System.Drawing.Point(120, 200)
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Name = "inside_schneide_Zeit_Signal_start_Zeit_PictureBox2"
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.TabIndex = 7
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.TabStop = False
        Me.inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
        '
        'PictureBox_dBuV_Zeitdaten_Marker
        '
        Me.PictureBox_dBuV_Zeitdaten_Marker.Location = New System.Drawing.Point(200, 200)
        Me.PictureBox_dBuV_Zeitdaten_Marker.Name = "PictureBox_dBuV_Zeitdaten_Marker"
        Me.PictureBox_dBuV_Zeitdaten_Marker.Size = New System.Drawing.Size(180, 60)
        Me.PictureBox_dBuV_Zeitdaten_Marker.TabIndex = 3
        Me.PictureBox_dBuV_Zeitdaten_Marker.TabStop = False
        Me.PictureBox_dBuV_Zeitdaten_Marker.Visible = False
        '
        'PictureBox_dBuV_Zeitdaten_Legende
        '
        Me.PictureBox_dBuV_Zeitdaten_Legende.Location = New System.Drawing.Point(200, 40)
        Me.PictureBox_dBuV_Zeitdaten_Legende.Name = "PictureBox_dBuV_Zeitdaten_Legende"
        Me.PictureBox_dBuV_Zeitdaten_Legende.Size = New System.Drawing.Size(180, 60)
        Me.PictureBox_dBuV_Zeitdaten_Legende.TabIndex = 2
        Me.PictureBox_dBuV_Zeitdaten_Legende.TabStop = False
        Me.PictureBox_dBuV_Zeitdaten_Legende.Visible = False
        '
        'PictureBox_dBuV_Zeitdaten
        '
        Me.PictureBox_dBuV_Zeitdaten.BackColor = System.Drawing.Color.White
        Me.PictureBox_dBuV_Zeitdaten.Location = New System.Drawing.Point(10, 25)
        Me.PictureBox_dBuV_Zeitdaten.Name = "PictureBox_dBuV_Zeitdaten"
        Me.PictureBox_dBuV_Zeitdaten.Size = New System.Drawing.Size(250, 420)
        Me.PictureBox_dBuV_Zeitdaten.TabIndex = 1
        Me.PictureBox_dBuV_Zeitdaten.TabStop = False
        '
        'dBuV_Settings_Zeitdaten_GroupBox
        '
        Me.dBuV_Settings_Zeitdaten_GroupBox.Controls.Add(Me.CheckBox1)
        Me.dBuV_Settings_Zeitdaten_GroupBox.Controls.Add(Me.GroupBox3)
        Me.dBuV_Settings_Zeitdaten_GroupBox.Controls.Add(Me.GroupBox2)
        Me.dBuV_Settings_Zeitdaten_GroupBox.Location = New System.Drawing.Point(270, 25)
        Me.dBuV_Settings_Zeitdaten_GroupBox.Name = "dBuV_Settings_Zeitdaten_GroupBox"
        Me.dBuV_Settings_Zeitdaten_GroupBox.Size = New System.Drawing.Size(180, 230)
        Me.dBuV_Settings_Zeitdaten_GroupBox.TabIndex = 0
        Me.dBuV_Settings_Zeitdaten_GroupBox.TabStop = False
        Me.dBuV_Settings_Zeitdaten_GroupBox.Text = "axis"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 205)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.max_time_Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TextBox_dBuV_Zeit_max)
        Me.GroupBox3.Controls.Add(Me.TextBox_dBuV_Zeit_min)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(160, 85)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "time [s]"
        '
        'max_time_Label4
        '
        Me.max_time_Label4.AutoSize = True
        Me.max_time_Label4.Location = New System.Drawing.Point(8, 24)
        Me.max_time_Label4.Name = "max_time_Label4"
        Me.max_time_Label4.Size = New System.Drawing.Size(30, 13)
        Me.max_time_Label4.TabIndex = 0
        Me.max_time_Label4.Text = "max :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "min :"
        '
        'TextBox_dBuV_Zeit_max
        '
        Me.TextBox_dBuV_Zeit_max.Location = New System.Drawing.Point(50, 21)
        Me.TextBox_dBuV_Zeit_max.Name = "TextBox_dBuV_Zeit_max"
        Me.TextBox_dBuV_Zeit_max.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Zeit_max.TabIndex = 2
        Me.TextBox_dBuV_Zeit_max.Text = "1"
        '
        'TextBox_dBuV_Zeit_min
        '
        Me.TextBox_dBuV_Zeit_min.Location = New System.Drawing.Point(50, 51)
        Me.TextBox_dBuV_Zeit_min.Name = "TextBox_dBuV_Zeit_min"
        Me.TextBox_dBuV_Zeit_min.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Zeit_min.TabIndex = 3
        Me.TextBox_dBuV_Zeit_min.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TextBox_dBuV_Zeit_Amplitue_max)
        Me.GroupBox2.Controls.Add(Me.TextBox_dBuV_Zeit_Amplitue_min)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 110)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(160, 85)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "amplitude"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "max :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "min :"
        '
        'TextBox_dBuV_Zeit_Amplitue_max
        '
        Me.TextBox_dBuV_Zeit_Amplitue_max.Location = New System.Drawing.Point(50, 21)
        Me.TextBox_dBuV_Zeit_Amplitue_max.Name = "TextBox_dBuV_Zeit_Amplitue_max"
        Me.TextBox_dBuV_Zeit_Amplitue_max.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Zeit_Amplitue_max.TabIndex = 2
        Me.TextBox_dBuV_Zeit_Amplitue_max.Text = "1"
        '
        'TextBox_dBuV_Zeit_Amplitue_min
        '
        Me.TextBox_dBuV_Zeit_Amplitue_min.Location = New System.Drawing.Point(50, 51)
        Me.TextBox_dBuV_Zeit_Amplitue_min.Name = "TextBox_dBuV_Zeit_Amplitue_min"
        Me.TextBox_dBuV_Zeit_Amplitue_min.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Zeit_Amplitue_min.TabIndex = 3
        Me.TextBox_dBuV_Zeit_Amplitue_min.Text = "-1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.show_FFT_Windows_Panel)
        Me.TabPage2.Controls.Add(Me.Draw_Mode_kompression__Results_Label34)
        Me.TabPage2.Controls.Add(Me.PictureBox_dbuV_Ergebnisse_clipboard)
        Me.TabPage2.Controls.Add(Me.dBuV_Settings_Ergebnisse_GroupBox)
        Me.TabPage2.Controls.Add(Me.PictureBox_dBuV_Ergebnisse_Marker)
        Me.TabPage2.Controls.Add(Me.PictureBox_dBuV_Ergebnisse_Legende)
        Me.TabPage2.Controls.Add(Me.PictureBox_dBuV_Ergebnisse)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(462, 454)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "results"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'show_FFT_Windows_Panel
        '
        Me.show_FFT_Windows_Panel.Controls.Add(Me.FFT_Window_gugenPanel)
        Me.show_FFT_Windows_Panel.Controls.Add(Me.show_FFT_Window_PictureBox)
        Me.show_FFT_Windows_Panel.Controls.Add(Me.exit_FFT_Windows_Button)
        Me.show_FFT_Windows_Panel.Location = New System.Drawing.Point(300, 300)
        Me.show_FFT_Windows_Panel.Name = "show_FFT_Windows_Panel"
        Me.show_FFT_Windows_Panel.Size = New System.Drawing.Size(400, 320)
        Me.show_FFT_Windows_Panel.TabIndex = 7
        Me.show_FFT_Windows_Panel.Visible = False
        '
        'FFT_Window_gugenPanel
        '
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Label50)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Label51)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Label52)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Label53)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Label54)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Welch_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Hanning_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Haming_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Blackman_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Blackman4_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.FlatTop_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Kaiser6_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Controls.Add(Me.Kaiser12_show_FFT_Winow_CheckBox)
        Me.FFT_Window_gugenPanel.Location = New System.Drawing.Point(10, 10)
        Me.FFT_Window_gugenPanel.Name = "FFT_Window_gugenPanel"
        Me.FFT_Window_gugenPanel.Size = New System.Drawing.Size(130, 260)
        Me.FFT_Window_gugenPanel.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(5, 5)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(80, 13)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "FFT windows"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(5, 20)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(80, 13)
        Me.Label51.TabIndex = 1
        Me.Label51.Text = "x : 0 ... N-1"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(5, 35)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(80, 13)
        Me.Label52.TabIndex = 2
        Me.Label52.Text = "y : 0 ... 1"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(5, 50)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(80, 13)
        Me.Label53.TabIndex = 3
        Me.Label53.Text = "N = 256"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(5, 65)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(80, 13)
        Me.Label54.TabIndex = 4
        Me.Label54.Text = "show :"
        '
        'Welch_show_FFT_Winow_CheckBox
        '
        Me.Welch_show_FFT_Winow_CheckBox.AutoSize = True
        Me.Welch_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 85)
        Me.Welch_show_FFT_Winow_CheckBox.Name = "Welch_show_FFT_Winow_CheckBox"
        Me.Welch_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Welch_show_FFT_Winow_CheckBox.TabIndex = 5
        Me.Welch_show_FFT_Winow_CheckBox.Text = "Welch"
        Me.Welch_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'Hanning_show_FFT_Winow_CheckBox
        '
        Me.Hanning_show_FFT_Winow_CheckBox.AutoSize = True
        Me.Hanning_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 105)
        Me.Hanning_show_FFT_Winow_CheckBox.Name = "Hanning_show_FFT_Winow_CheckBox"
        Me.Hanning_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Hanning_show_FFT_Winow_CheckBox.TabIndex = 6
        Me.Hanning_show_FFT_Winow_CheckBox.Text = "Hanning"
        Me.Hanning_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'Haming_show_FFT_Winow_CheckBox
        '
        Me.Haming_show_FFT_Winow_CheckBox.AutoSize = True
        Me.Haming_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 125)
        Me.Haming_show_FFT_Winow_CheckBox.Name = "Haming_show_FFT_Winow_CheckBox"
        Me.Haming_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Haming_show_FFT_Winow_CheckBox.TabIndex = 7
        Me.Haming_show_FFT_Winow_CheckBox.Text = "Hamming"
        Me.Haming_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'Blackman_show_FFT_Winow_CheckBox
        '
        Me.Blackman_show_FFT_Winow_CheckBox.AutoSize = True
        Me.Blackman_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 145)
        Me.Blackman_show_FFT_Winow_CheckBox.Name = "Blackman_show_FFT_Winow_CheckBox"
        Me.Blackman_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Blackman_show_FFT_Winow_CheckBox.TabIndex = 8
        Me.Blackman_show_FFT_Winow_CheckBox.Text = "Blackman"
        Me.Blackman_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'Blackman4_show_FFT_Winow_CheckBox
        '
        Me.Blackman4_show_FFT_Winow_CheckBox.AutoSize = True
        Me.Blackman4_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 165)
        Me.Blackman4_show_FFT_Winow_CheckBox.Name = "Blackman4_show_FFT_Winow_CheckBox"
        Me.Blackman4_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Blackman4_show_FFT_Winow_CheckBox.TabIndex = 9
        Me.Blackman4_show_FFT_Winow_CheckBox.Text = "Blackman 4th order"
        Me.Blackman4_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'FlatTop_show_FFT_Winow_CheckBox
        '
        Me.FlatTop_show_FFT_Winow_CheckBox.AutoSize = True
        Me.FlatTop_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 185)
        Me.FlatTop_show_FFT_Winow_CheckBox.Name = "FlatTop_show_FFT_Winow_CheckBox"
        Me.FlatTop_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.FlatTop_show_FFT_Winow_CheckBox.TabIndex = 10
        Me.FlatTop_show_FFT_Winow_CheckBox.Text = "Flat Top"
        Me.FlatTop_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'Kaiser6_show_FFT_Winow_CheckBox
        '
        Me.Kaiser6_show_FFT_Winow_CheckBox.AutoSize = True
        Me.Kaiser6_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 205)
        Me.Kaiser6_show_FFT_Winow_CheckBox.Name = "Kaiser6_show_FFT_Winow_CheckBox"
        Me.Kaiser6_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Kaiser6_show_FFT_Winow_CheckBox.TabIndex = 11
        Me.Kaiser6_show_FFT_Winow_CheckBox.Text = "Kaiser a = 6"
        Me.Kaiser6_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'Kaiser12_show_FFT_Winow_CheckBox
        '
        Me.Kaiser12_show_FFT_Winow_CheckBox.AutoSize = True
        Me.Kaiser12_show_FFT_Winow_CheckBox.Location = New System.Drawing.Point(5, 225)
        Me.Kaiser12_show_FFT_Winow_CheckBox.Name = "Kaiser12_show_FFT_Winow_CheckBox"
        Me.Kaiser12_show_FFT_Winow_CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Kaiser12_show_FFT_Winow_CheckBox.TabIndex = 12
        Me.Kaiser12_show_FFT_Winow_CheckBox.Text = "Kaiser a = 12"
        Me.Kaiser12_show_FFT_Winow_CheckBox.UseVisualStyleBackColor = True
        '
        'show_FFT_Window_PictureBox
        '
        Me.show_FFT_Window_PictureBox.BackColor = System.Drawing.Color.White
        Me.show_FFT_Window_PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.show_FFT_Window_PictureBox.Location = New System.Drawing.Point(145, 10)
        Me.show_FFT_Window_PictureBox.Name = "show_FFT_Window_PictureBox"
        Me.show_FFT_Window_PictureBox.Size = New System.Drawing.Size(256, 256)
        Me.show_FFT_Window_PictureBox.TabIndex = 1
        Me.show_FFT_Window_PictureBox.TabStop = False
        '
        'exit_FFT_Windows_Button
        '
        Me.exit_FFT_Windows_Button.Location = New System.Drawing.Point(340, 290)
        Me.exit_FFT_Windows_Button.Name = "exit_FFT_Windows_Button"
        Me.exit_FFT_Windows_Button.Size = New System.Drawing.Size(50, 23)
        Me.exit_FFT_Windows_Button.TabIndex = 2
        Me.exit_FFT_Windows_Button.Text = "exit"
        Me.exit_FFT_Windows_Button.UseVisualStyleBackColor = True
        '
        'Draw_Mode_kompression__Results_Label34
        '
        Me.Draw_Mode_kompression__Results_Label34.AutoSize = True
        Me.Draw_Mode_kompression__Results_Label34.Location = New System.Drawing.Point(10, 5)
        Me.Draw_Mode_kompression__Results_Label34.Name = "Draw_Mode_kompression__Results_Label34"
        Me.Draw_Mode_kompression__Results_Label34.Size = New System.Drawing.Size(130, 13)
        Me.Draw_Mode_kompression__Results_Label34.TabIndex = 6
        Me.Draw_Mode_kompression__Results_Label34.Text = "draw mode compress"
        Me.Draw_Mode_kompression__Results_Label34.Visible = False
        '
        'PictureBox_dbuV_Ergebnisse_clipboard
        '
        Me.PictureBox_dbuV_Ergebnisse_clipboard.Location = New System.Drawing.Point(20, 60)
        Me.PictureBox_dbuV_Ergebnisse_clipboard.Name = "PictureBox_dbuV_Ergebnisse_clipboard"
        Me.PictureBox_dbuV_Ergebnisse_clipboard.Size = New System.Drawing.Size(800, 500)
        Me.PictureBox_dbuV_Ergebnisse_clipboard.TabIndex = 5
        Me.PictureBox_dbuV_Ergebnisse_clipboard.TabStop = False
        Me.PictureBox_dbuV_Ergebnisse_clipboard.Visible = False
        '
        'dBuV_Settings_Ergebnisse_GroupBox
        '
        Me.dBuV_Settings_Ergebnisse_GroupBox.Controls.Add(Me.CheckBox2)
        Me.dBuV_Settings_Ergebnisse_GroupBox.Controls.Add(Me.GroupBox5)
        Me.dBuV_Settings_Ergebnisse_GroupBox.Controls.Add(Me.GroupBox6)
        Me.dBuV_Settings_Ergebnisse_GroupBox.Location = New System.Drawing.Point(270, 25)
        Me.dBuV_Settings_Ergebnisse_GroupBox.Name = "dBuV_Settings_Ergebnisse_GroupBox"
        Me.dBuV_Settings_Ergebnisse_GroupBox.Size = New System.Drawing.Size(180, 255)
        Me.dBuV_Settings_Ergebnisse_GroupBox.TabIndex = 0
        Me.dBuV_Settings_Ergebnisse_GroupBox.TabStop = False
        Me.dBuV_Settings_Ergebnisse_GroupBox.Text = "axis"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(10, 230)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox2.TabIndex = 2
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButton_dBuV_Ergebniss_lin)
        Me.GroupBox5.Controls.Add(Me.RadioButton_dBuV_Ergebniss_log)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.TextBox_dBuV_Ergebnisse_Frequenz_max)
        Me.GroupBox5.Controls.Add(Me.TextBox_dBuV_Ergebnisse_Frequenz_min)
        Me.GroupBox5.Location = New System.Drawing.Point(10, 20)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(160, 110)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "frequency [MHz]"
        '
        'RadioButton_dBuV_Ergebniss_lin
        '
        Me.RadioButton_dBuV_Ergebniss_lin.AutoSize = True
        Me.RadioButton_dBuV_Ergebniss_lin.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton_dBuV_Ergebniss_lin.Name = "RadioButton_dBuV_Ergebniss_lin"
        Me.RadioButton_dBuV_Ergebniss_lin.Size = New System.Drawing.Size(40, 17)
        Me.RadioButton_dBuV_Ergebniss_lin.TabIndex = 0
        Me.RadioButton_dBuV_Ergebniss_lin.Text = "lin"
        Me.RadioButton_dBuV_Ergebniss_lin.UseVisualStyleBackColor = True
        '
        'RadioButton_dBuV_Ergebniss_log
        '
        Me.RadioButton_dBuV_Ergebniss_log.AutoSize = True
        Me.RadioButton_dBuV_Ergebniss_log.Checked = True
        Me.RadioButton_dBuV_Ergebniss_log.Location = New System.Drawing.Point(60, 20)
        Me.RadioButton_dBuV_Ergebniss_log.Name = "RadioButton_dBuV_Ergebniss_log"
        Me.RadioButton_dBuV_Ergebniss_log.Size = New System.Drawing.Size(40, 17)
        Me.RadioButton_dBuV_Ergebniss_log.TabIndex = 1
        Me.RadioButton_dBuV_Ergebniss_log.TabStop = True
        Me.RadioButton_dBuV_Ergebniss_log.Text = "log"
        Me.RadioButton_dBuV_Ergebniss_log.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "max :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "min :"
        '
        'TextBox_dBuV_Ergebnisse_Frequenz_max
        '
        Me.TextBox_dBuV_Ergebnisse_Frequenz_max.Location = New System.Drawing.Point(50, 48)
        Me.TextBox_dBuV_Ergebnisse_Frequenz_max.Name = "TextBox_dBuV_Ergebnisse_Frequenz_max"
        Me.TextBox_dBuV_Ergebnisse_Frequenz_max.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Ergebnisse_Frequenz_max.TabIndex = 4
        Me.TextBox_dBuV_Ergebnisse_Frequenz_max.Text = "1000"
        '
        'TextBox_dBuV_Ergebnisse_Frequenz_min
        '
        Me.TextBox_dBuV_Ergebnisse_Frequenz_min.Location = New System.Drawing.Point(50, 78)
        Me.TextBox_dBuV_Ergebnisse_Frequenz_min.Name = "TextBox_dBuV_Ergebnisse_Frequenz_min"
        Me.TextBox_dBuV_Ergebnisse_Frequenz_min.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Ergebnisse_Frequenz_min.TabIndex = 5
        Me.TextBox_dBuV_Ergebnisse_Frequenz_min.Text = "0.1"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.TextBox_dBuV_Ergebnisse_Amplitue_max)
        Me.GroupBox6.Controls.Add(Me.TextBox_dBuV_Ergebnisse_Amplitue_min)
        Me.GroupBox6.Location = New System.Drawing.Point(10, 135)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(160, 85)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "level [dBuV]"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "max :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "min :"
        '
        'TextBox_dBuV_Ergebnisse_Amplitue_max
        '
        Me.TextBox_dBuV_Ergebnisse_Amplitue_max.Location = New System.Drawing.Point(50, 21)
        Me.TextBox_dBuV_Ergebnisse_Amplitue_max.Name = "TextBox_dBuV_Ergebnisse_Amplitue_max"
        Me.TextBox_dBuV_Ergebnisse_Amplitue_max.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Ergebnisse_Amplitue_max.TabIndex = 2
        Me.TextBox_dBuV_Ergebnisse_Amplitue_max.Text = "100"
        '
        'TextBox_dBuV_Ergebnisse_Amplitue_min
        '
        Me.TextBox_dBuV_Ergebnisse_Amplitue_min.Location = New System.Drawing.Point(50, 51)
        Me.TextBox_dBuV_Ergebnisse_Amplitue_min.Name = "TextBox_dBuV_Ergebnisse_Amplitue_min"
        Me.TextBox_dBuV_Ergebnisse_Amplitue_min.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_dBuV_Ergebnisse_Amplitue_min.TabIndex = 3
        Me.TextBox_dBuV_Ergebnisse_Amplitue_min.Text = "0"
        '
        'PictureBox_dBuV_Ergebnisse_Marker
        '
        Me.PictureBox_dBuV_Ergebnisse_Marker.Location = New System.Drawing.Point(200, 200)
        Me.PictureBox_dBuV_Ergebnisse_Marker.Name = "PictureBox_dBuV_Ergebnisse_Marker"
        Me.PictureBox_dBuV_Ergebnisse_Marker.Size = New System.Drawing.Size(180, 60)
        Me.PictureBox_dBuV_Ergebnisse_Marker.TabIndex = 3
        Me.PictureBox_dBuV_Ergebnisse_Marker.TabStop = False
        Me.PictureBox_dBuV_Ergebnisse_Marker.Visible = False
        '
        'PictureBox_dBuV_Ergebnisse_Legende
        '
        Me.PictureBox_dBuV_Ergebnisse_Legende.Location = New System.Drawing.Point(200, 40)
        Me.PictureBox_dBuV_Ergebnisse_Legende.Name = "PictureBox_dBuV_Ergebnisse_Legende"
        Me.PictureBox_dBuV_Ergebnisse_Legende.Size = New System.Drawing.Size(180, 60)
        Me.PictureBox_dBuV_Ergebnisse_Legende.TabIndex = 2
        Me.PictureBox_dBuV_Ergebnisse_Legende.TabStop = False
        Me.PictureBox_dBuV_Ergebnisse_Legende.Visible = False
        '
        'PictureBox_dBuV_Ergebnisse
        '
        Me.PictureBox_dBuV_Ergebnisse.BackColor = System.Drawing.Color.White
        Me.PictureBox_dBuV_Ergebnisse.Location = New System.Drawing.Point(10, 25)
        Me.PictureBox_dBuV_Ergebnisse.Name = "PictureBox_dBuV_Ergebnisse"
        Me.PictureBox_dBuV_Ergebnisse.Size = New System.Drawing.Size(250, 420)
        Me.PictureBox_dBuV_Ergebnisse.TabIndex = 1
        Me.PictureBox_dBuV_Ergebnisse.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Nachrichten_Panel)
        Me.Panel4.Controls.Add(Me.Nachrichten_Panel_links)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(473, 195)
        Me.Panel4.TabIndex = 0
        '
        'Nachrichten_Panel_links
        '
        Me.Nachrichten_Panel_links.Controls.Add(Me.Label1_dBuV)
        Me.Nachrichten_Panel_links.Controls.Add(Me.Label2_dBuV)
        Me.Nachrichten_Panel_links.Controls.Add(Me.ProgressBar1_dBuV)
        Me.Nachrichten_Panel_links.Controls.Add(Me.ProgressBar2_dBuV)
        Me.Nachrichten_Panel_links.Controls.Add(Me.TextBox2)
        Me.Nachrichten_Panel_links.Controls.Add(Me.Button_test)
        Me.Nachrichten_Panel_links.Location = New System.Drawing.Point(0, 20)
        Me.Nachrichten_Panel_links.Name = "Nachrichten_Panel_links"
        Me.Nachrichten_Panel_links.Size = New System.Drawing.Size(282, 126)
        Me.Nachrichten_Panel_links.TabIndex = 1
        '
        'Label1_dBuV
        '
        Me.Label1_dBuV.AutoSize = True
        Me.Label1_dBuV.Location = New System.Drawing.Point(11, 10)
        Me.Label1_dBuV.Name = "Label1_dBuV"
        Me.Label1_dBuV.Size = New System.Drawing.Size(63, 13)
        Me.Label1_dBuV.TabIndex = 0
        Me.Label1_dBuV.Text = "Label1_dBuV"
        Me.Label1_dBuV.Visible = False
        '
        'Label2_dBuV
        '
        Me.Label2_dBuV.AutoSize = True
        Me.Label2_dBuV.Location = New System.Drawing.Point(11, 50)
        Me.Label2_dBuV.Name = "Label2_dBuV"
        Me.Label2_dBuV.Size = New System.Drawing.Size(63, 13)
        Me.Label2_dBuV.TabIndex = 2
        Me.Label2_dBuV.Text = "Label2_dBuV"
        Me.Label2_dBuV.Visible = False
        '
        'ProgressBar1_dBuV
        '
        Me.ProgressBar1_dBuV.Location = New System.Drawing.Point(14, 30)
        Me.ProgressBar1_dBuV.Name = "ProgressBar1_dBuV"
        Me.ProgressBar1_dBuV.Size = New System.Drawing.Size(250, 12)
        Me.ProgressBar1_dBuV.TabIndex = 1
        Me.ProgressBar1_dBuV.Visible = False
        '
        'ProgressBar2_dBuV
        '
        Me.ProgressBar2_dBuV.Location = New System.Drawing.Point(14, 70)
        Me.ProgressBar2_dBuV.Name = "ProgressBar2_dBuV"
        Me.ProgressBar2_dBuV.Size = New System.Drawing.Size(250, 12)
        Me.ProgressBar2_dBuV.TabIndex = 3
        Me.ProgressBar2_dBuV.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(14, 95)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(40, 20)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.Text = "2"
        Me.TextBox2.Visible = False
        '
        'Button_test
        '
        Me.Button_test.Location = New System.Drawing.Point(60, 93)
        Me.Button_test.Name = "Button_test"
        Me.Button_test.Size = New System.Drawing.Size(60, 23)
        Me.Button_test.TabIndex = 5
        Me.Button_test.Text = "test"
        Me.Button_test.UseVisualStyleBackColor = True
        Me.Button_test.Visible = False
        '
        'Nachrichten_Panel
        '
        Me.Nachrichten_Panel.BackColor = System.Drawing.Color.White
        Me.Nachrichten_Panel.Controls.Add(Me.Nachrichten_ToolStrip)
        Me.Nachrichten_Panel.Controls.Add(Me.Nachrichten_ListView_dBuV)
        Me.Nachrichten_Panel.Location = New System.Drawing.Point(290, 20)
        Me.Nachrichten_Panel.Name = "Nachrichten_Panel"
        Me.Nachrichten_Panel.Size = New System.Drawing.Size(540, 160)
        Me.Nachrichten_Panel.TabIndex = 0
        '
        'Nachrichten_ToolStrip
        '
        Me.Nachrichten_ToolStrip.ImageScalingSize = New System.Drawing.Size(10, 12)
        Me.Nachrichten_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Nachrichten_clear_ToolStripButton})
        Me.Nachrichten_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.Nachrichten_ToolStrip.Name = "Nachrichten_ToolStrip"
        Me.Nachrichten_ToolStrip.Size = New System.Drawing.Size(540, 25)
        Me.Nachrichten_ToolStrip.TabIndex = 6
        Me.Nachrichten_ToolStrip.Text = "ToolStrip3"
        '
        'Nachrichten_clear_ToolStripButton
        '
        Me.Nachrichten_clear_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Nachrichten_clear_ToolStripButton.Image = CType(resources.GetObject("Nachrichten_clear_ToolStripButton.Image"), System.Drawing.Image)
        Me.Nachrichten_clear_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Nachrichten_clear_ToolStripButton.Name = "Nachrichten_clear_ToolStripButton"
        Me.Nachrichten_clear_ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.Nachrichten_clear_ToolStripButton.Text = "Nachrichten_clear"
        Me.Nachrichten_clear_ToolStripButton.ToolTipText = "clear entries"
        '
        'Nachrichten_ListView_dBuV
        '
        Me.Nachrichten_ListView_dBuV.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Nachrichten_ListView_dBuV.Location = New System.Drawing.Point(0, 28)
        Me.Nachrichten_ListView_dBuV.Name = "Nachrichten_ListView_dBuV"
        Me.Nachrichten_ListView_dBuV.Size = New System.Drawing.Size(540, 132)
        Me.Nachrichten_ListView_dBuV.TabIndex = 2
        Me.Nachrichten_ListView_dBuV.UseCompatibleStateImageBehavior = False
        '
        'Zeitsignale_dBuV_ContextMenuStrip
        '
        Me.Zeitsignale_dBuV_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.öffne_Zeit_Daten_File_ToolStripMenuItem, Me.speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem, Me.Speicher_Zeit_Daten, Me.Speicher_Zeit_Daten_small_Format, Me.Export_Data, Me.ToolStripSeparator1, Me.erstelle_Zeit_Daten_ToolStripMenuItem, Me.schneide_Zeit_Daten_ToolStripMenuItem, Me.rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem, Me.filter_Zeit_Daten_ToolStripMenuItem, Me.re_Sample_Zeit_Daten_ToolStripMenuItem, Me.ToolStripSeparator2, Me.Math_ToolStripMenuItem31, Me.ToolStripMenuItem32, Me.ToolStripMenuItem33, Me.ToolStripSeparator24, Me.eigenschaften_Zeit_Daten_ToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuItem36, Me.ToolStripMenuItem37, Me.ToolStripMenuItem38, Me.ToolStripMenuItem39, Me.lösche_Zeit_Daten_ToolStripMenuItem})
        Me.Zeitsignale_dBuV_ContextMenuStrip.Name = "Zeitsignale_dBuV_ContextMenuStrip"
        Me.Zeitsignale_dBuV_ContextMenuStrip.Size = New System.Drawing.Size(261, 446)
        '
        'öffne_Zeit_Daten_File_ToolStripMenuItem
        '
        Me.öffne_Zeit_Daten_File_ToolStripMenuItem.Name = "öffne_Zeit_Daten_File_ToolStripMenuItem"
        Me.öffne_Zeit_Daten_File_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.öffne_Zeit_Daten_File_ToolStripMenuItem.Text = "open time signal file"
        '
        'speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem
        '
        Me.speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem.Name = "speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem"
        Me.speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem.Text = "save selected time signals to folder"
        '
        'Speicher_Zeit_Daten
        '
        Me.Speicher_Zeit_Daten.Name = "Speicher_Zeit_Daten"
        Me.Speicher_Zeit_Daten.Size = New System.Drawing.Size(260, 22)
        Me.Speicher_Zeit_Daten.Text = "save time signals"
        '
        'Speicher_Zeit_Daten_small_Format
        '
        Me.Speicher_Zeit_Daten_small_Format.Name = "Speicher_Zeit_Daten_small_Format"
        Me.Speicher_Zeit_Daten_small_Format.Size = New System.Drawing.Size(260, 22)
        Me.Speicher_Zeit_Daten_small_Format.Text = "save time signals, small format"
        '
        'Export_Data
        '
        Me.Export_Data.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyDataToClipboardForCSTToolStripMenuItem})
        Me.Export_Data.Name = "Export_Data"
        Me.Export_Data.Size = New System.Drawing.Size(260, 22)
        Me.Export_Data.Text = "export"
        '
        'CopyDataToClipboardForCSTToolStripMenuItem
        '
        Me.CopyDataToClipboardForCSTToolStripMenuItem.Name = "CopyDataToClipboardForCSTToolStripMenuItem"
        Me.CopyDataToClipboardForCSTToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.CopyDataToClipboardForCSTToolStripMenuItem.Text = "copy data to clipboard for CST"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(257, 6)
        '
        'erstelle_Zeit_Daten_ToolStripMenuItem
        '
        Me.erstelle_Zeit_Daten_ToolStripMenuItem.Name = "erstelle_Zeit_Daten_ToolStripMenuItem"
        Me.erstelle_Zeit_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.erstelle_Zeit_Daten_ToolStripMenuItem.Text = "repeat time signal"
        '
        'schneide_Zeit_Daten_ToolStripMenuItem
        '
        Me.schneide_Zeit_Daten_ToolStripMenuItem.Name = "schneide_Zeit_Daten_ToolStripMenuItem"
        Me.schneide_Zeit_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.schneide_Zeit_Daten_ToolStripMenuItem.Text = "cut time signal"
        '
        'rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem
        '
        Me.rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem.Name = "rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem"
        Me.rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem.Text = "add noise"
        '
        'filter_Zeit_Daten_ToolStripMenuItem
        '
        Me.filter_Zeit_Daten_ToolStripMenuItem.Name = "filter_Zeit_Daten_ToolStripMenuItem"
        Me.filter_Zeit_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.filter_Zeit_Daten_ToolStripMenuItem.Text = "filter"
        '
        're_Sample_Zeit_Daten_ToolStripMenuItem
        '
        Me.re_Sample_Zeit_Daten_ToolStripMenuItem.Name = "re_Sample_Zeit_Daten_ToolStripMenuItem"
        Me.re_Sample_Zeit_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.re_Sample_Zeit_Daten_ToolStripMenuItem.Text = "re sample"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(257, 6)
        '
        'Math_ToolStripMenuItem31
        '
        Me.Math_ToolStripMenuItem31.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MathOneTimeSignalToolStripMenuItem, Me.MathTwoTimeSignalsToolStripMenuItem})
        Me.Math_ToolStripMenuItem31.Name = "Math_ToolStripMenuItem31"
        Me.Math_ToolStripMenuItem31.Size = New System.Drawing.Size(260, 22)
        Me.Math_ToolStripMenuItem31.Text = "Math"
        '
        'MathOneTimeSignalToolStripMenuItem
        '
        Me.MathOneTimeSignalToolStripMenuItem.Name = "MathOneTimeSignalToolStripMenuItem"
        Me.MathOneTimeSignalToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.MathOneTimeSignalToolStripMenuItem.Text = "math one time signal"
        '
        'MathTwoTimeSignalsToolStripMenuItem
        '
        Me.MathTwoTimeSignalsToolStripMenuItem.Name = "MathTwoTimeSignalsToolStripMenuItem"
        Me.MathTwoTimeSignalsToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.MathTwoTimeSignalsToolStripMenuItem.Text = "math two time signals"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem32.Text = "ToolStripMenuItem32"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem33.Text = "ToolStripMenuItem33"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(257, 6)
        '
        'eigenschaften_Zeit_Daten_ToolStripMenuItem
        '
        Me.eigenschaften_Zeit_Daten_ToolStripMenuItem.Name = "eigenschaften_Zeit_Daten_ToolStripMenuItem"
        Me.eigenschaften_Zeit_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.eigenschaften_Zeit_Daten_ToolStripMenuItem.Text = "properties"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem36.Text = "ToolStripMenuItem36"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem37.Text = "ToolStripMenuItem37"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem38.Text = "ToolStripMenuItem38"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem39.Text = "ToolStripMenuItem39"
        '
        'lösche_Zeit_Daten_ToolStripMenuItem
        '
        Me.lösche_Zeit_Daten_ToolStripMenuItem.Name = "lösche_Zeit_Daten_ToolStripMenuItem"
        Me.lösche_Zeit_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.lösche_Zeit_Daten_ToolStripMenuItem.Text = "delete time signal"
        '
        'Simulations_Setting_dBuV_ContextMenuStrip
        '
        Me.Simulations_Setting_dBuV_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.öffne_scan_Tabelle_ToolStripMenuItem1, Me.speicher_scan_Tabelle_ToolStripMenuItem, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15, Me.ToolStripSeparator3, Me.Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripMenuItem19, Me.ToolStripMenuItem20, Me.ToolStripSeparator4})
        Me.Simulations_Setting_dBuV_ContextMenuStrip.Name = "Simulations_Setting_dBuV_ContextMenuStrip"
        Me.Simulations_Setting_dBuV_ContextMenuStrip.Size = New System.Drawing.Size(241, 236)
        '
        'öffne_scan_Tabelle_ToolStripMenuItem1
        '
        Me.öffne_scan_Tabelle_ToolStripMenuItem1.Name = "öffne_scan_Tabelle_ToolStripMenuItem1"
        Me.öffne_scan_Tabelle_ToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.öffne_scan_Tabelle_ToolStripMenuItem1.Text = "open scan table"
        '
        'speicher_scan_Tabelle_ToolStripMenuItem
        '
        Me.speicher_scan_Tabelle_ToolStripMenuItem.Name = "speicher_scan_Tabelle_ToolStripMenuItem"
        Me.speicher_scan_Tabelle_ToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.speicher_scan_Tabelle_ToolStripMenuItem.Text = "save scan table"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem13.Text = "save scan table as start table"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem14.Text = "ToolStripMenuItem14"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem15.Text = "ToolStripMenuItem15"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(237, 6)
        '
        'Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem
        '
        Me.Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem.Name = "Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem"
        Me.Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem.Text = "copy scan table to clipboard"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem17.Text = "ToolStripMenuItem17"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem18.Text = "ToolStripMenuItem18"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem19.Text = "ToolStripMenuItem19"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem20.Text = "ToolStripMenuItem20"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(237, 6)
        '
        'Ergebnisse_dBuV_ContextMenuStrip
        '
        Me.Ergebnisse_dBuV_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.öffner_Ergebniss_Daten_ToolStripMenuItem, Me.speicher_Ergebniss_Daten_ToolStripMenuItem, Me.ToolStripSeparator5, Me.Bearbeite_Ergebniss_Daten_ToolStripMenuItem, Me.ToolStripSeparator6, Me.peak_werte_on_ToolStripMenuItem, Me.avg_werte_on_ToolStripMenuItem, Me.quasipeak_werte_on_ToolStripMenuItem, Me.rms_werte_on_ToolStripMenuItem, Me.ToolStripSeparator18, Me.Export_ToolStripMenuItem28, Me.Import_ToolStripMenuItem1, Me.ToolStripSeparator21, Me.lösche_Ergebniss_Daten_ToolStripMenuItem, Me.ToolStripMenuItem29})
        Me.Ergebnisse_dBuV_ContextMenuStrip.Name = "Ergebnisse_dBuV_ContextMenuStrip"
        Me.Ergebnisse_dBuV_ContextMenuStrip.Size = New System.Drawing.Size(183, 270)
        '
        'öffner_Ergebniss_Daten_ToolStripMenuItem
        '
        Me.öffner_Ergebniss_Daten_ToolStripMenuItem.Name = "öffner_Ergebniss_Daten_ToolStripMenuItem"
        Me.öffner_Ergebniss_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.öffner_Ergebniss_Daten_ToolStripMenuItem.Text = "open fdd file"
        '
        'speicher_Ergebniss_Daten_ToolStripMenuItem
        '
        Me.speicher_Ergebniss_Daten_ToolStripMenuItem.Name = "speicher_Ergebniss_Daten_ToolStripMenuItem"
        Me.speicher_Ergebniss_Daten_ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.speicher_Ergebniss_Daten_ToolStripMenuItem.Text = "save fdd file"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(179, 6)
        '
        'Bearbeite_Ergebniss_Daten_ToolStripMenuItem
        '
        Me.Bearbeite_Ergebniss_Daten_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReduziereDatenpunkteToolStripMenuItem, Me.MathToolStripMenuItem, Me.BerechneMitTransducerToolStripMenuItem, Me.calculate_max_hold_from_selected_results, Me.CalculateDToolStripMenuItem, Me.ToolStripSeparator31, Me.Invers_FFT_ToolStripMenuItem, Me.ToolStripSeparator32, Me.CopyLinePropertiesFromFirstToAllToolStripMenuItem})
        Me.Bearbeite_Ergebniss_Daten_ToolStripMenuItem.Name = "Bearbeite_Ergebniss_Daten_ToolStripMenuItem"
    End Sub

End Class
