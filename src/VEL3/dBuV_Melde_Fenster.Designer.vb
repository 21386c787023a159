<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dBuV_Melde_Fenster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dBuV_Melde_Fenster))
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.open_Daten_ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.Modelle_Kondensator_Help_ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.peak_data_Label = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.avg_Data_Label = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.quasi_peak_data_Label = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rms_data_Label = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.import_ESL_Datei_Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.clipboard_size_x_TextBox_Zeit = New System.Windows.Forms.TextBox()
        Me.clipboard_size_y_TextBox_Zeit = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Settings_ZeitSignale_Panel1 = New System.Windows.Forms.Panel()
        Me.time_position_Legende_GroupBox = New System.Windows.Forms.GroupBox()
        Me.time_clipboard_benutzer_RadioButton = New System.Windows.Forms.RadioButton()
        Me.time_clipboard_immer_unten_RadioButton = New System.Windows.Forms.RadioButton()
        Me.time_clipboard_dummy_Panel = New System.Windows.Forms.Panel()
        Me.time_clipboard_dummy_PictureBox = New System.Windows.Forms.PictureBox()
        Me.clip_board_time_GroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Zeit_Komprimiert_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Zeit_Komprimiert_CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.clipboard_size_x_TextBox_Ergebnis = New System.Windows.Forms.TextBox()
        Me.clipboard_size_y_TextBox_Ergebnis = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Settings_Ergebniss_Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.label_y_TextBox_Ergebnis_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Ergebniss_position_Legende_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Ergebniss_clipboard_benutzer_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Ergebniss_clipboard_immer_unten_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Ergebniss_clipboard_dummy_Panel = New System.Windows.Forms.Panel()
        Me.Ergebniss_clipboard_dummy_PictureBox = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Ergebnisse_Komprimiert_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Ergebnisse_Komprimiert_CheckBox = New System.Windows.Forms.CheckBox()
        Me.clip_board_results_GroupBox = New System.Windows.Forms.GroupBox()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.import_EMC32_Datei_Panel1 = New System.Windows.Forms.Panel()
        Me.Dateien_zum_Lesen_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.import_EMC32_Datei_CheckBox_MAXHold = New System.Windows.Forms.CheckBox()
        Me.import_EMC32_Datei_CheckBox_CLRWR = New System.Windows.Forms.CheckBox()
        Me.Start_import_EMC32_Files = New System.Windows.Forms.Button()
        Me.ToolStrip2.SuspendLayout
        Me.import_ESL_Datei_Panel1.SuspendLayout
        Me.Settings_ZeitSignale_Panel1.SuspendLayout
        Me.time_position_Legende_GroupBox.SuspendLayout
        Me.time_clipboard_dummy_Panel.SuspendLayout
        CType(Me.time_clipboard_dummy_PictureBox,System.ComponentModel.ISupportInitialize).BeginInit
        Me.clip_board_time_GroupBox.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.Settings_Ergebniss_Panel1.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.Ergebniss_position_Legende_GroupBox.SuspendLayout
        Me.Ergebniss_clipboard_dummy_Panel.SuspendLayout
        CType(Me.Ergebniss_clipboard_dummy_PictureBox,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox2.SuspendLayout
        Me.clip_board_results_GroupBox.SuspendLayout
        Me.import_EMC32_Datei_Panel1.SuspendLayout
        Me.SuspendLayout
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.open_Daten_ToolStripButton2, Me.ToolStripLabel2, Me.Modelle_Kondensator_Help_ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(434, 25)
        Me.ToolStrip2.TabIndex = 77
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'open_Daten_ToolStripButton2
        '
        Me.open_Daten_ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.open_Daten_ToolStripButton2.Image = CType(resources.GetObject("open_Daten_ToolStripButton2.Image"),System.Drawing.Image)
        Me.open_Daten_ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.open_Daten_ToolStripButton2.Name = "open_Daten_ToolStripButton2"
        Me.open_Daten_ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.open_Daten_ToolStripButton2.Text = "open data"
        Me.open_Daten_ToolStripButton2.ToolTipText = "open Daten"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripLabel2.Text = "                                                                              "
        '
        'Modelle_Kondensator_Help_ToolStripButton3
        '
        Me.Modelle_Kondensator_Help_ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Modelle_Kondensator_Help_ToolStripButton3.Image = CType(resources.GetObject("Modelle_Kondensator_Help_ToolStripButton3.Image"),System.Drawing.Image)
        Me.Modelle_Kondensator_Help_ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Modelle_Kondensator_Help_ToolStripButton3.Name = "Modelle_Kondensator_Help_ToolStripButton3"
        Me.Modelle_Kondensator_Help_ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.Modelle_Kondensator_Help_ToolStripButton3.Text = "ToolStripButton3"
        Me.Modelle_Kondensator_Help_ToolStripButton3.ToolTipText = "help"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(65, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 82
        Me.Label4.Text = "rms data :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'peak_data_Label
        '
        Me.peak_data_Label.AutoSize = true
        Me.peak_data_Label.Location = New System.Drawing.Point(135, 43)
        Me.peak_data_Label.Name = "peak_data_Label"
        Me.peak_data_Label.Size = New System.Drawing.Size(19, 13)
        Me.peak_data_Label.TabIndex = 83
        Me.peak_data_Label.Text = "----"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(29, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "quasi peak data :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'avg_Data_Label
        '
        Me.avg_Data_Label.AutoSize = true
        Me.avg_Data_Label.Location = New System.Drawing.Point(135, 73)
        Me.avg_Data_Label.Name = "avg_Data_Label"
        Me.avg_Data_Label.Size = New System.Drawing.Size(19, 13)
        Me.avg_Data_Label.TabIndex = 84
        Me.avg_Data_Label.Text = "----"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(63, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "avg data :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'quasi_peak_data_Label
        '
        Me.quasi_peak_data_Label.AutoSize = true
        Me.quasi_peak_data_Label.Location = New System.Drawing.Point(135, 103)
        Me.quasi_peak_data_Label.Name = "quasi_peak_data_Label"
        Me.quasi_peak_data_Label.Size = New System.Drawing.Size(19, 13)
        Me.quasi_peak_data_Label.TabIndex = 85
        Me.quasi_peak_data_Label.Text = "----"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(57, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "peak data :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'rms_data_Label
        '
        Me.rms_data_Label.AutoSize = true
        Me.rms_data_Label.Location = New System.Drawing.Point(135, 133)
        Me.rms_data_Label.Name = "rms_data_Label"
        Me.rms_data_Label.Size = New System.Drawing.Size(19, 13)
        Me.rms_data_Label.TabIndex = 86
        Me.rms_data_Label.Text = "----"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(155, 158)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(149, 29)
        Me.Button1.TabIndex = 78
        Me.Button1.Text = "import"
        Me.Button1.UseVisualStyleBackColor = true
        '
        'import_ESL_Datei_Panel1
        '
        Me.import_ESL_Datei_Panel1.BackColor = System.Drawing.Color.White
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.Button1)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.rms_data_Label)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.Label1)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.quasi_peak_data_Label)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.Label2)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.avg_Data_Label)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.Label3)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.peak_data_Label)
        Me.import_ESL_Datei_Panel1.Controls.Add(Me.Label4)
        Me.import_ESL_Datei_Panel1.Location = New System.Drawing.Point(560, 28)
        Me.import_ESL_Datei_Panel1.Name = "import_ESL_Datei_Panel1"
        Me.import_ESL_Datei_Panel1.Size = New System.Drawing.Size(61, 148)
        Me.import_ESL_Datei_Panel1.TabIndex = 87
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(167, 460)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(149, 20)
        Me.Button2.TabIndex = 78
        Me.Button2.Text = "ok"
        Me.Button2.UseVisualStyleBackColor = true
        '
        'clipboard_size_x_TextBox_Zeit
        '
        Me.clipboard_size_x_TextBox_Zeit.Location = New System.Drawing.Point(24, 49)
        Me.clipboard_size_x_TextBox_Zeit.Name = "clipboard_size_x_TextBox_Zeit"
        Me.clipboard_size_x_TextBox_Zeit.Size = New System.Drawing.Size(116, 20)
        Me.clipboard_size_x_TextBox_Zeit.TabIndex = 79
        Me.clipboard_size_x_TextBox_Zeit.Text = "500"
        '
        'clipboard_size_y_TextBox_Zeit
        '
        Me.clipboard_size_y_TextBox_Zeit.Location = New System.Drawing.Point(167, 49)
        Me.clipboard_size_y_TextBox_Zeit.Name = "clipboard_size_y_TextBox_Zeit"
        Me.clipboard_size_y_TextBox_Zeit.Size = New System.Drawing.Size(116, 20)
        Me.clipboard_size_y_TextBox_Zeit.TabIndex = 80
        Me.clipboard_size_y_TextBox_Zeit.Text = "400"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(24, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "clip board size x"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(164, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "clip board size y"
        '
        'Settings_ZeitSignale_Panel1
        '
        Me.Settings_ZeitSignale_Panel1.BackColor = System.Drawing.Color.White
        Me.Settings_ZeitSignale_Panel1.Controls.Add(Me.time_position_Legende_GroupBox)
        Me.Settings_ZeitSignale_Panel1.Controls.Add(Me.clip_board_time_GroupBox)
        Me.Settings_ZeitSignale_Panel1.Controls.Add(Me.GroupBox3)
        Me.Settings_ZeitSignale_Panel1.Controls.Add(Me.Button2)
        Me.Settings_ZeitSignale_Panel1.Location = New System.Drawing.Point(419, 28)
        Me.Settings_ZeitSignale_Panel1.Name = "Settings_ZeitSignale_Panel1"
        Me.Settings_ZeitSignale_Panel1.Size = New System.Drawing.Size(106, 60)
        Me.Settings_ZeitSignale_Panel1.TabIndex = 88
        '
        'time_position_Legende_GroupBox
        '
        Me.time_position_Legende_GroupBox.Controls.Add(Me.time_clipboard_benutzer_RadioButton)
        Me.time_position_Legende_GroupBox.Controls.Add(Me.time_clipboard_immer_unten_RadioButton)
        Me.time_position_Legende_GroupBox.Controls.Add(Me.time_clipboard_dummy_Panel)
        Me.time_position_Legende_GroupBox.Location = New System.Drawing.Point(27, 240)
        Me.time_position_Legende_GroupBox.Name = "time_position_Legende_GroupBox"
        Me.time_position_Legende_GroupBox.Size = New System.Drawing.Size(289, 215)
        Me.time_position_Legende_GroupBox.TabIndex = 88
        Me.time_position_Legende_GroupBox.TabStop = false
        Me.time_position_Legende_GroupBox.Text = "position Legend"
        '
        'time_clipboard_benutzer_RadioButton
        '
        Me.time_clipboard_benutzer_RadioButton.AutoSize = true
        Me.time_clipboard_benutzer_RadioButton.Checked = true
        Me.time_clipboard_benutzer_RadioButton.Location = New System.Drawing.Point(45, 21)
        Me.time_clipboard_benutzer_RadioButton.Name = "time_clipboard_benutzer_RadioButton"
        Me.time_clipboard_benutzer_RadioButton.Size = New System.Drawing.Size(77, 17)
        Me.time_clipboard_benutzer_RadioButton.TabIndex = 2
        Me.time_clipboard_benutzer_RadioButton.TabStop = true
        Me.time_clipboard_benutzer_RadioButton.Text = "user define"
        Me.time_clipboard_benutzer_RadioButton.UseVisualStyleBackColor = true
        '
        'time_clipboard_immer_unten_RadioButton
        '
        Me.time_clipboard_immer_unten_RadioButton.AutoSize = true
        Me.time_clipboard_immer_unten_RadioButton.Location = New System.Drawing.Point(162, 21)
        Me.time_clipboard_immer_unten_RadioButton.Name = "time_clipboard_immer_unten_RadioButton"
        Me.time_clipboard_immer_unten_RadioButton.Size = New System.Drawing.Size(97, 17)
        Me.time_clipboard_immer_unten_RadioButton.TabIndex = 1
        Me.time_clipboard_immer_unten_RadioButton.Text = "always bot side"
        Me.time_clipboard_immer_unten_RadioButton.UseVisualStyleBackColor = true
        '
        'time_clipboard_dummy_Panel
        '
        Me.time_clipboard_dummy_Panel.BackColor = System.Drawing.Color.Gainsboro
        Me.time_clipboard_dummy_Panel.Controls.Add(Me.time_clipboard_dummy_PictureBox)
        Me.time_clipboard_dummy_Panel.Location = New System.Drawing.Point(15, 44)
        Me.time_clipboard_dummy_Panel.Name = "time_clipboard_dummy_Panel"
        Me.time_clipboard_dummy_Panel.Size = New System.Drawing.Size(255, 165)
        Me.time_clipboard_dummy_Panel.TabIndex = 0
        '
        'time_clipboard_dummy_PictureBox
        '
        Me.time_clipboard_dummy_PictureBox.BackColor = System.Drawing.Color.White
        Me.time_clipboard_dummy_PictureBox.Location = New System.Drawing.Point(87, 67)
        Me.time_clipboard_dummy_PictureBox.Name = "time_clipboard_dummy_PictureBox"
        Me.time_clipboard_dummy_PictureBox.Size = New System.Drawing.Size(74, 23)
        Me.time_clipboard_dummy_PictureBox.TabIndex = 0
        Me.time_clipboard_dummy_PictureBox.TabStop = false
        '
        'clip_board_time_GroupBox
        '
        Me.clip_board_time_GroupBox.Controls.Add(Me.Label6)
        Me.clip_board_time_GroupBox.Controls.Add(Me.Label5)
        Me.clip_board_time_GroupBox.Controls.Add(Me.clipboard_size_y_TextBox_Zeit)
        Me.clip_board_time_GroupBox.Controls.Add(Me.clipboard_size_x_TextBox_Zeit)
        Me.clip_board_time_GroupBox.Location = New System.Drawing.Point(26, 80)
        Me.clip_board_time_GroupBox.Name = "clip_board_time_GroupBox"
        Me.clip_board_time_GroupBox.Size = New System.Drawing.Size(290, 90)
        Me.clip_board_time_GroupBox.TabIndex = 87
        Me.clip_board_time_GroupBox.TabStop = false
        Me.clip_board_time_GroupBox.Text = "clip board time"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Zeit_Komprimiert_TextBox1)
        Me.GroupBox3.Controls.Add(Me.Zeit_Komprimiert_CheckBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(26, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(290, 55)
        Me.GroupBox3.TabIndex = 86
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "show time signal"
        '
        'Zeit_Komprimiert_TextBox1
        '
        Me.Zeit_Komprimiert_TextBox1.Location = New System.Drawing.Point(162, 16)
        Me.Zeit_Komprimiert_TextBox1.Name = "Zeit_Komprimiert_TextBox1"
        Me.Zeit_Komprimiert_TextBox1.Size = New System.Drawing.Size(63, 20)
        Me.Zeit_Komprimiert_TextBox1.TabIndex = 84
        Me.Zeit_Komprimiert_TextBox1.Text = "10"
        '
        'Zeit_Komprimiert_CheckBox1
        '
        Me.Zeit_Komprimiert_CheckBox1.AutoSize = true
        Me.Zeit_Komprimiert_CheckBox1.Checked = true
        Me.Zeit_Komprimiert_CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Zeit_Komprimiert_CheckBox1.Location = New System.Drawing.Point(22, 19)
        Me.Zeit_Komprimiert_CheckBox1.Name = "Zeit_Komprimiert_CheckBox1"
        Me.Zeit_Komprimiert_CheckBox1.Size = New System.Drawing.Size(83, 17)
        Me.Zeit_Komprimiert_CheckBox1.TabIndex = 83
        Me.Zeit_Komprimiert_CheckBox1.Text = "compressed"
        Me.Zeit_Komprimiert_CheckBox1.UseVisualStyleBackColor = true
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(170, 460)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(149, 20)
        Me.Button3.TabIndex = 78
        Me.Button3.Text = "ok"
        Me.Button3.UseVisualStyleBackColor = true
        '
        'clipboard_size_x_TextBox_Ergebnis
        '
        Me.clipboard_size_x_TextBox_Ergebnis.Location = New System.Drawing.Point(19, 49)
        Me.clipboard_size_x_TextBox_Ergebnis.Name = "clipboard_size_x_TextBox_Ergebnis"
        Me.clipboard_size_x_TextBox_Ergebnis.Size = New System.Drawing.Size(116, 20)
        Me.clipboard_size_x_TextBox_Ergebnis.TabIndex = 79
        Me.clipboard_size_x_TextBox_Ergebnis.Text = "500"
        '
        'clipboard_size_y_TextBox_Ergebnis
        '
        Me.clipboard_size_y_TextBox_Ergebnis.Location = New System.Drawing.Point(162, 49)
        Me.clipboard_size_y_TextBox_Ergebnis.Name = "clipboard_size_y_TextBox_Ergebnis"
        Me.clipboard_size_y_TextBox_Ergebnis.Size = New System.Drawing.Size(116, 20)
        Me.clipboard_size_y_TextBox_Ergebnis.TabIndex = 80
        Me.clipboard_size_y_TextBox_Ergebnis.Text = "400"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(19, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "clip board size x"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(159, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "clip board size y"
        '
        'Settings_Ergebniss_Panel1
        '
        Me.Settings_Ergebniss_Panel1.BackColor = System.Drawing.Color.White
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.GroupBox1)
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.Ergebniss_position_Legende_GroupBox)
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.GroupBox2)
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.clip_board_results_GroupBox)
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.Button3)
        Me.Settings_Ergebniss_Panel1.Location = New System.Drawing.Point(419, 132)
        Me.Settings_Ergebniss_Panel1.Name = "Settings_Ergebniss_Panel1"
        Me.Settings_Ergebniss_Panel1.Size = New System.Drawing.Size(89, 52)
        Me.Settings_Ergebniss_Panel1.TabIndex = 89
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.label_y_TextBox_Ergebnis_ComboBox)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 180)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 50)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "y- axis"
        '
        'label_y_TextBox_Ergebnis_ComboBox
        '
        Me.label_y_TextBox_Ergebnis_ComboBox.FormattingEnabled = true
        Me.label_y_TextBox_Ergebnis_ComboBox.Items.AddRange(New Object() {"dBuV", "dBuV/m", "dB", "dBuA", "dBuA/m", "damping", "V", "A"})
        Me.label_y_TextBox_Ergebnis_ComboBox.Location = New System.Drawing.Point(102, 19)
        Me.label_y_TextBox_Ergebnis_ComboBox.Name = "label_y_TextBox_Ergebnis_ComboBox"
        Me.label_y_TextBox_Ergebnis_ComboBox.Size = New System.Drawing.Size(176, 21)
        Me.label_y_TextBox_Ergebnis_ComboBox.TabIndex = 1
        Me.label_y_TextBox_Ergebnis_ComboBox.Text = "dBuV"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(19, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "y- axis label"
        '
        'Ergebniss_position_Legende_GroupBox
        '
        Me.Ergebniss_position_Legende_GroupBox.Controls.Add(Me.Ergebniss_clipboard_benutzer_RadioButton)
        Me.Ergebniss_position_Legende_GroupBox.Controls.Add(Me.Ergebniss_clipboard_immer_unten_RadioButton)
        Me.Ergebniss_position_Legende_GroupBox.Controls.Add(Me.Ergebniss_clipboard_dummy_Panel)
        Me.Ergebniss_position_Legende_GroupBox.Location = New System.Drawing.Point(26, 240)
        Me.Ergebniss_position_Legende_GroupBox.Name = "Ergebniss_position_Legende_GroupBox"
        Me.Ergebniss_position_Legende_GroupBox.Size = New System.Drawing.Size(290, 215)
        Me.Ergebniss_position_Legende_GroupBox.TabIndex = 89
        Me.Ergebniss_position_Legende_GroupBox.TabStop = false
        Me.Ergebniss_position_Legende_GroupBox.Text = "position Legend"
        '
        'Ergebniss_clipboard_benutzer_RadioButton
        '
        Me.Ergebniss_clipboard_benutzer_RadioButton.AutoSize = true
        Me.Ergebniss_clipboard_benutzer_RadioButton.Checked = true
        Me.Ergebniss_clipboard_benutzer_RadioButton.Location = New System.Drawing.Point(45, 21)
        Me.Ergebniss_clipboard_benutzer_RadioButton.Name = "Ergebniss_clipboard_benutzer_RadioButton"
        Me.Ergebniss_clipboard_benutzer_RadioButton.Size = New System.Drawing.Size(77, 17)
        Me.Ergebniss_clipboard_benutzer_RadioButton.TabIndex = 2
        Me.Ergebniss_clipboard_benutzer_RadioButton.TabStop = true
        Me.Ergebniss_clipboard_benutzer_RadioButton.Text = "user define"
        Me.Ergebniss_clipboard_benutzer_RadioButton.UseVisualStyleBackColor = true
        '
        'Ergebniss_clipboard_immer_unten_RadioButton
        '
        Me.Ergebniss_clipboard_immer_unten_RadioButton.AutoSize = true
        Me.Ergebniss_clipboard_immer_unten_RadioButton.Location = New System.Drawing.Point(162, 21)
        Me.Ergebniss_clipboard_immer_unten_RadioButton.Name = "Ergebniss_clipboard_immer_unten_RadioButton"
        Me.Ergebniss_clipboard_immer_unten_RadioButton.Size = New System.Drawing.Size(97, 17)
        Me.Ergebniss_clipboard_immer_unten_RadioButton.TabIndex = 1
        Me.Ergebniss_clipboard_immer_unten_RadioButton.Text = "always bot side"
        Me.Ergebniss_clipboard_immer_unten_RadioButton.UseVisualStyleBackColor = true
        '
        'Ergebniss_clipboard_dummy_Panel
        '
        Me.Ergebniss_clipboard_dummy_Panel.BackColor = System.Drawing.Color.Gainsboro
        Me.Ergebniss_clipboard_dummy_Panel.Controls.Add(Me.Ergebniss_clipboard_dummy_PictureBox)
        Me.Ergebniss_clipboard_dummy_Panel.Location = New System.Drawing.Point(15, 44)
        Me.Ergebniss_clipboard_dummy_Panel.Name = "Ergebniss_clipboard_dummy_Panel"
        Me.Ergebniss_clipboard_dummy_Panel.Size = New System.Drawing.Size(255, 165)
        Me.Ergebniss_clipboard_dummy_Panel.TabIndex = 0
        '
        'Ergebniss_clipboard_dummy_PictureBox
        '
        Me.Ergebniss_clipboard_dummy_PictureBox.BackColor = System.Drawing.Color.White
        Me.Ergebniss_clipboard_dummy_PictureBox.Location = New System.Drawing.Point(87, 67)
        Me.Ergebniss_clipboard_dummy_PictureBox.Name = "Ergebniss_clipboard_dummy_PictureBox"
        Me.Ergebniss_clipboard_dummy_PictureBox.Size = New System.Drawing.Size(74, 23)
        Me.Ergebniss_clipboard_dummy_PictureBox.TabIndex = 0
        Me.Ergebniss_clipboard_dummy_PictureBox.TabStop = false
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Ergebnisse_Komprimiert_TextBox1)
        Me.GroupBox2.Controls.Add(Me.Ergebnisse_Komprimiert_CheckBox)
        Me.GroupBox2.Location = New System.Drawing.Point(26, 20)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(290, 55)
        Me.GroupBox2.TabIndex = 85
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "show results signal"
        '
        'Ergebnisse_Komprimiert_TextBox1
        '
        Me.Ergebnisse_Komprimiert_TextBox1.Location = New System.Drawing.Point(162, 16)
        Me.Ergebnisse_Komprimiert_TextBox1.Name = "Ergebnisse_Komprimiert_TextBox1"
        Me.Ergebnisse_Komprimiert_TextBox1.Size = New System.Drawing.Size(63, 20)
        Me.Ergebnisse_Komprimiert_TextBox1.TabIndex = 84
        Me.Ergebnisse_Komprimiert_TextBox1.Text = "5"
        '
        'Ergebnisse_Komprimiert_CheckBox
        '
        Me.Ergebnisse_Komprimiert_CheckBox.AutoSize = true
        Me.Ergebnisse_Komprimiert_CheckBox.Location = New System.Drawing.Point(22, 19)
        Me.Ergebnisse_Komprimiert_CheckBox.Name = "Ergebnisse_Komprimiert_CheckBox"
        Me.Ergebnisse_Komprimiert_CheckBox.Size = New System.Drawing.Size(83, 17)
        Me.Ergebnisse_Komprimiert_CheckBox.TabIndex = 83
        Me.Ergebnisse_Komprimiert_CheckBox.Text = "compressed"
        Me.Ergebnisse_Komprimiert_CheckBox.UseVisualStyleBackColor = true
        '
        'clip_board_results_GroupBox
        '
        Me.clip_board_results_GroupBox.Controls.Add(Me.clipboard_size_y_TextBox_Ergebnis)
        Me.clip_board_results_GroupBox.Controls.Add(Me.clipboard_size_x_TextBox_Ergebnis)
        Me.clip_board_results_GroupBox.Controls.Add(Me.Label7)
        Me.clip_board_results_GroupBox.Controls.Add(Me.Label8)
        Me.clip_board_results_GroupBox.Location = New System.Drawing.Point(26, 80)
        Me.clip_board_results_GroupBox.Name = "clip_board_results_GroupBox"
        Me.clip_board_results_GroupBox.Size = New System.Drawing.Size(290, 90)
        Me.clip_board_results_GroupBox.TabIndex = 84
        Me.clip_board_results_GroupBox.TabStop = false
        Me.clip_board_results_GroupBox.Text = "clip board results"
        '
        'import_EMC32_Datei_Panel1
        '
        Me.import_EMC32_Datei_Panel1.BackColor = System.Drawing.Color.White
        Me.import_EMC32_Datei_Panel1.Controls.Add(Me.Dateien_zum_Lesen_TextBox1)
        Me.import_EMC32_Datei_Panel1.Controls.Add(Me.Label18)
        Me.import_EMC32_Datei_Panel1.Controls.Add(Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1)
        Me.import_EMC32_Datei_Panel1.Controls.Add(Me.import_EMC32_Datei_CheckBox_MAXHold)
        Me.import_EMC32_Datei_Panel1.Controls.Add(Me.import_EMC32_Datei_CheckBox_CLRWR)
        Me.import_EMC32_Datei_Panel1.Controls.Add(Me.Start_import_EMC32_Files)
        Me.import_EMC32_Datei_Panel1.Location = New System.Drawing.Point(32, 39)
        Me.import_EMC32_Datei_Panel1.Name = "import_EMC32_Datei_Panel1"
        Me.import_EMC32_Datei_Panel1.Size = New System.Drawing.Size(351, 364)
        Me.import_EMC32_Datei_Panel1.TabIndex = 90
        '
        'Dateien_zum_Lesen_TextBox1
        '
        Me.Dateien_zum_Lesen_TextBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Dateien_zum_Lesen_TextBox1.Location = New System.Drawing.Point(0, 205)
        Me.Dateien_zum_Lesen_TextBox1.Multiline = true
        Me.Dateien_zum_Lesen_TextBox1.Name = "Dateien_zum_Lesen_TextBox1"
        Me.Dateien_zum_Lesen_TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Dateien_zum_Lesen_TextBox1.Size = New System.Drawing.Size(351, 159)
        Me.Dateien_zum_Lesen_TextBox1.TabIndex = 91
        Me.Dateien_zum_Lesen_TextBox1.Text = "no files in list...."
        Me.Dateien_zum_Lesen_TextBox1.WordWrap = false
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Location = New System.Drawing.Point(22, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(83, 13)
        Me.Label18.TabIndex = 90
        Me.Label18.Text = "frequency unit : "
        '
        'Import_Data_EMC32_Frequenz_Einheit_ComboBox1
        '
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1.FormattingEnabled = true
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Items.AddRange(New Object() {"Hz", "kHz", "MHz", "GHz"})
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Location = New System.Drawing.Point(107, 33)
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Name = "Import_Data_EMC32_Frequenz_Einheit_ComboBox1"
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Size = New System.Drawing.Size(97, 21)
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1.TabIndex = 89
        Me.Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Text = "MHz"
        '
        'import_EMC32_Datei_CheckBox_MAXHold
        '
        Me.import_EMC32_Datei_CheckBox_MAXHold.AutoSize = true
        Me.import_EMC32_Datei_CheckBox_MAXHold.Location = New System.Drawing.Point(107, 107)
        Me.import_EMC32_Datei_CheckBox_MAXHold.Name = "import_EMC32_Datei_CheckBox_MAXHold"
        Me.import_EMC32_Datei_CheckBox_MAXHold.Size = New System.Drawing.Size(99, 17)
        Me.import_EMC32_Datei_CheckBox_MAXHold.TabIndex = 88
        Me.import_EMC32_Datei_CheckBox_MAXHold.Text = "import MaxHold"
        Me.import_EMC32_Datei_CheckBox_MAXHold.UseVisualStyleBackColor = true
        '
        'import_EMC32_Datei_CheckBox_CLRWR
        '
        Me.import_EMC32_Datei_CheckBox_CLRWR.AutoSize = true
        Me.import_EMC32_Datei_CheckBox_CLRWR.Checked = true
        Me.import_EMC32_Datei_CheckBox_CLRWR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.import_EMC32_Datei_CheckBox_CLRWR.Location = New System.Drawing.Point(107, 73)
        Me.import_EMC32_Datei_CheckBox_CLRWR.Name = "import_EMC32_Datei_CheckBox_CLRWR"
        Me.import_EMC32_Datei_CheckBox_CLRWR.Size = New System.Drawing.Size(106, 17)
        Me.import_EMC32_Datei_CheckBox_CLRWR.TabIndex = 87
        Me.import_EMC32_Datei_CheckBox_CLRWR.Text = "import ClearWrite"
        Me.import_EMC32_Datei_CheckBox_CLRWR.UseVisualStyleBackColor = true
        '
        'Start_import_EMC32_Files
        '
        Me.Start_import_EMC32_Files.Location = New System.Drawing.Point(155, 158)
        Me.Start_import_EMC32_Files.Name = "Start_import_EMC32_Files"
        Me.Start_import_EMC32_Files.Size = New System.Drawing.Size(149, 29)
        Me.Start_import_EMC32_Files.TabIndex = 78
        Me.Start_import_EMC32_Files.Text = "import"
        Me.Start_import_EMC32_Files.UseVisualStyleBackColor = true
        '
        'dBuV_Melde_Fenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 461)
        Me.Controls.Add(Me.import_EMC32_Datei_Panel1)
        Me.Controls.Add(Me.Settings_Ergebniss_Panel1)
        Me.Controls.Add(Me.Settings_ZeitSignale_Panel1)
        Me.Controls.Add(Me.import_ESL_Datei_Panel1)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "dBuV_Melde_Fenster"
        Me.Text = "import ESL file"
        Me.ToolStrip2.ResumeLayout(false)
        Me.ToolStrip2.PerformLayout
        Me.import_ESL_Datei_Panel1.ResumeLayout(false)
        Me.import_ESL_Datei_Panel1.PerformLayout
        Me.Settings_ZeitSignale_Panel1.ResumeLayout(false)
        Me.time_position_Legende_GroupBox.ResumeLayout(false)
        Me.time_position_Legende_GroupBox.PerformLayout
        Me.time_clipboard_dummy_Panel.ResumeLayout(false)
        CType(Me.time_clipboard_dummy_PictureBox,System.ComponentModel.ISupportInitialize).EndInit
        Me.clip_board_time_GroupBox.ResumeLayout(false)
        Me.clip_board_time_GroupBox.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.Settings_Ergebniss_Panel1.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.Ergebniss_position_Legende_GroupBox.ResumeLayout(false)
        Me.Ergebniss_position_Legende_GroupBox.PerformLayout
        Me.Ergebniss_clipboard_dummy_Panel.ResumeLayout(false)
        CType(Me.Ergebniss_clipboard_dummy_PictureBox,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.clip_board_results_GroupBox.ResumeLayout(false)
        Me.clip_board_results_GroupBox.PerformLayout
        Me.import_EMC32_Datei_Panel1.ResumeLayout(false)
        Me.import_EMC32_Datei_Panel1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Modelle_Kondensator_Help_ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label4 As Label
    Friend WithEvents peak_data_Label As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents avg_Data_Label As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents quasi_peak_data_Label As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents rms_data_Label As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents import_ESL_Datei_Panel1 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents clipboard_size_x_TextBox_Zeit As TextBox
    Friend WithEvents clipboard_size_y_TextBox_Zeit As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Settings_ZeitSignale_Panel1 As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents clipboard_size_x_TextBox_Ergebnis As TextBox
    Friend WithEvents clipboard_size_y_TextBox_Ergebnis As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Settings_Ergebniss_Panel1 As Panel
    Friend WithEvents open_Daten_ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents clip_board_time_GroupBox As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Zeit_Komprimiert_TextBox1 As TextBox
    Friend WithEvents Zeit_Komprimiert_CheckBox1 As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Ergebnisse_Komprimiert_TextBox1 As TextBox
    Friend WithEvents Ergebnisse_Komprimiert_CheckBox As CheckBox
    Friend WithEvents clip_board_results_GroupBox As GroupBox
    Friend WithEvents time_position_Legende_GroupBox As GroupBox
    Friend WithEvents time_clipboard_dummy_Panel As Panel
    Friend WithEvents time_clipboard_dummy_PictureBox As PictureBox
    Friend WithEvents time_clipboard_benutzer_RadioButton As RadioButton
    Friend WithEvents time_clipboard_immer_unten_RadioButton As RadioButton
    Friend WithEvents Ergebniss_position_Legende_GroupBox As GroupBox
    Friend WithEvents Ergebniss_clipboard_benutzer_RadioButton As RadioButton
    Friend WithEvents Ergebniss_clipboard_immer_unten_RadioButton As RadioButton
    Friend WithEvents Ergebniss_clipboard_dummy_Panel As Panel
    Friend WithEvents Ergebniss_clipboard_dummy_PictureBox As PictureBox
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents label_y_TextBox_Ergebnis_ComboBox As ComboBox
    Friend WithEvents import_EMC32_Datei_Panel1 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents Import_Data_EMC32_Frequenz_Einheit_ComboBox1 As ComboBox
    Friend WithEvents import_EMC32_Datei_CheckBox_MAXHold As CheckBox
    Friend WithEvents import_EMC32_Datei_CheckBox_CLRWR As CheckBox
    Friend WithEvents Start_import_EMC32_Files As Button
    Friend WithEvents Dateien_zum_Lesen_TextBox1 As TextBox
End Class
