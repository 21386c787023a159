<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Modelle_Melde_Fenster
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Modelle_Melde_Fenster))
        Me.open_Material_Daten_PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Kondensator_Fit_a3_TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Kondensator_Fit_Er_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Kondensator_Fit_Toleranz_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Kondensator_Fit_Iteration_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Sample_Points_theoretisher_Fit_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Modelle_Kondensator_X_Step_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Modelle_Kondensator_X_Ende_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Modelle_Kondensator_X_Start_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Modelle_Kondensator_XY_Daten_Panel = New System.Windows.Forms.Panel()
        Me.Modelle_Kondensator_XY_Daten_Button1 = New System.Windows.Forms.Button()
        Me.Modelle_Kondensator_x_y_data_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Modelle_Kondensator_Solver_Panel = New System.Windows.Forms.Panel()
        Me.Modelle_Kondensator_Clipboard_Panel = New System.Windows.Forms.Panel()
        Me.Ergebniss_position_Legende_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Modell_clipboard_benutzer_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Modell_clipboard_immer_unten_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Modell_clipboard_dummy_Panel = New System.Windows.Forms.Panel()
        Me.Modell_clipboard_dummy_PictureBox = New System.Windows.Forms.PictureBox()
        Me.clip_board_results_GroupBox = New System.Windows.Forms.GroupBox()
        Me.clipboard_size_y_TextBox_Modell = New System.Windows.Forms.TextBox()
        Me.clipboard_size_x_TextBox_Modell = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Modelle_wer_ruft_mich_auf_Label = New System.Windows.Forms.Label()
        CType(Me.open_Material_Daten_PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.SuspendLayout()
        Me.Modelle_Kondensator_XY_Daten_Panel.SuspendLayout()
        Me.Modelle_Kondensator_Solver_Panel.SuspendLayout()
        Me.Modelle_Kondensator_Clipboard_Panel.SuspendLayout()
        Me.Ergebniss_position_Legende_GroupBox.SuspendLayout()
        Me.Modell_clipboard_dummy_Panel.SuspendLayout()
        CType(Me.Modell_clipboard_dummy_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.clip_board_results_GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'open_Material_Daten_PictureBox1
        '
        Me.open_Material_Daten_PictureBox1.BackgroundImage = CType(resources.GetObject("open_Material_Daten_PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.open_Material_Daten_PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.open_Material_Daten_PictureBox1.Location = New System.Drawing.Point(255, 108)
        Me.open_Material_Daten_PictureBox1.Name = "open_Material_Daten_PictureBox1"
        Me.open_Material_Daten_PictureBox1.Size = New System.Drawing.Size(36, 36)
        Me.open_Material_Daten_PictureBox1.TabIndex = 10
        Me.open_Material_Daten_PictureBox1.TabStop = False
        '
        'Kondensator_Fit_a3_TextBox4
        '
        Me.Kondensator_Fit_a3_TextBox4.Location = New System.Drawing.Point(175, 127)
        Me.Kondensator_Fit_a3_TextBox4.Name = "Kondensator_Fit_a3_TextBox4"
        Me.Kondensator_Fit_a3_TextBox4.Size = New System.Drawing.Size(71, 20)
        Me.Kondensator_Fit_a3_TextBox4.TabIndex = 9
        Me.Kondensator_Fit_a3_TextBox4.Text = "5e-7"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(31, 134)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(102, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Volumen Konstante "
        '
        'Kondensator_Fit_Er_TextBox3
        '
        Me.Kondensator_Fit_Er_TextBox3.Location = New System.Drawing.Point(175, 105)
        Me.Kondensator_Fit_Er_TextBox3.Name = "Kondensator_Fit_Er_TextBox3"
        Me.Kondensator_Fit_Er_TextBox3.Size = New System.Drawing.Size(71, 20)
        Me.Kondensator_Fit_Er_TextBox3.TabIndex = 7
        Me.Kondensator_Fit_Er_TextBox3.Text = "1"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(31, 112)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(131, 13)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Dielektrizitätszahl Epsilon r"
        '
        'Kondensator_Fit_Toleranz_TextBox2
        '
        Me.Kondensator_Fit_Toleranz_TextBox2.Location = New System.Drawing.Point(175, 60)
        Me.Kondensator_Fit_Toleranz_TextBox2.Name = "Kondensator_Fit_Toleranz_TextBox2"
        Me.Kondensator_Fit_Toleranz_TextBox2.Size = New System.Drawing.Size(71, 20)
        Me.Kondensator_Fit_Toleranz_TextBox2.TabIndex = 5
        Me.Kondensator_Fit_Toleranz_TextBox2.Text = "0.01"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(31, 59)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "toleranz"
        '
        'Kondensator_Fit_Iteration_TextBox1
        '
        Me.Kondensator_Fit_Iteration_TextBox1.Location = New System.Drawing.Point(175, 33)
        Me.Kondensator_Fit_Iteration_TextBox1.Name = "Kondensator_Fit_Iteration_TextBox1"
        Me.Kondensator_Fit_Iteration_TextBox1.Size = New System.Drawing.Size(71, 20)
        Me.Kondensator_Fit_Iteration_TextBox1.TabIndex = 3
        Me.Kondensator_Fit_Iteration_TextBox1.Text = "1000"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(31, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "iteration"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(31, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Sample Points Pre. Fitting"
        '
        'Sample_Points_theoretisher_Fit_TextBox1
        '
        Me.Sample_Points_theoretisher_Fit_TextBox1.Location = New System.Drawing.Point(175, 182)
        Me.Sample_Points_theoretisher_Fit_TextBox1.Name = "Sample_Points_theoretisher_Fit_TextBox1"
        Me.Sample_Points_theoretisher_Fit_TextBox1.Size = New System.Drawing.Size(71, 20)
        Me.Sample_Points_theoretisher_Fit_TextBox1.TabIndex = 0
        Me.Sample_Points_theoretisher_Fit_TextBox1.Text = "1000"
        '
        'Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich
        '
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.BackColor = System.Drawing.Color.White
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Controls.Add(Me.Label3)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Controls.Add(Me.Label2)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Controls.Add(Me.Label1)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Controls.Add(Me.Modelle_Kondensator_X_Step_TextBox1)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Controls.Add(Me.Modelle_Kondensator_X_Ende_TextBox1)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Controls.Add(Me.Modelle_Kondensator_X_Start_TextBox1)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Controls.Add(Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Location = New System.Drawing.Point(357, 220)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Name = "Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich"
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Size = New System.Drawing.Size(271, 141)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.TabIndex = 74
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "step voltage :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "end voltage :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "start voltage :"
        '
        'Modelle_Kondensator_X_Step_TextBox1
        '
        Me.Modelle_Kondensator_X_Step_TextBox1.Enabled = False
        Me.Modelle_Kondensator_X_Step_TextBox1.Location = New System.Drawing.Point(102, 144)
        Me.Modelle_Kondensator_X_Step_TextBox1.Name = "Modelle_Kondensator_X_Step_TextBox1"
        Me.Modelle_Kondensator_X_Step_TextBox1.Size = New System.Drawing.Size(74, 20)
        Me.Modelle_Kondensator_X_Step_TextBox1.TabIndex = 4
        Me.Modelle_Kondensator_X_Step_TextBox1.Text = "1"
        '
        'Modelle_Kondensator_X_Ende_TextBox1
        '
        Me.Modelle_Kondensator_X_Ende_TextBox1.Enabled = False
        Me.Modelle_Kondensator_X_Ende_TextBox1.Location = New System.Drawing.Point(102, 113)
        Me.Modelle_Kondensator_X_Ende_TextBox1.Name = "Modelle_Kondensator_X_Ende_TextBox1"
        Me.Modelle_Kondensator_X_Ende_TextBox1.Size = New System.Drawing.Size(74, 20)
        Me.Modelle_Kondensator_X_Ende_TextBox1.TabIndex = 3
        Me.Modelle_Kondensator_X_Ende_TextBox1.Text = "100"
        '
        'Modelle_Kondensator_X_Start_TextBox1
        '
        Me.Modelle_Kondensator_X_Start_TextBox1.Enabled = False
        Me.Modelle_Kondensator_X_Start_TextBox1.Location = New System.Drawing.Point(102, 84)
        Me.Modelle_Kondensator_X_Start_TextBox1.Name = "Modelle_Kondensator_X_Start_TextBox1"
        Me.Modelle_Kondensator_X_Start_TextBox1.Size = New System.Drawing.Size(74, 20)
        Me.Modelle_Kondensator_X_Start_TextBox1.TabIndex = 2
        Me.Modelle_Kondensator_X_Start_TextBox1.Text = "-100"
        '
        'Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1
        '
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.AutoSize = True
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Location = New System.Drawing.Point(30, 53)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Name = "Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1"
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Size = New System.Drawing.Size(146, 17)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.TabIndex = 1
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Text = "user define voltage range"
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.UseVisualStyleBackColor = True
        '
        'Modelle_Kondensator_XY_Daten_Panel
        '
        Me.Modelle_Kondensator_XY_Daten_Panel.BackColor = System.Drawing.Color.White
        Me.Modelle_Kondensator_XY_Daten_Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Modelle_Kondensator_XY_Daten_Panel.Controls.Add(Me.Modelle_Kondensator_XY_Daten_Button1)
        Me.Modelle_Kondensator_XY_Daten_Panel.Controls.Add(Me.Modelle_Kondensator_x_y_data_TextBox3)
        Me.Modelle_Kondensator_XY_Daten_Panel.Location = New System.Drawing.Point(357, 112)
        Me.Modelle_Kondensator_XY_Daten_Panel.Name = "Modelle_Kondensator_XY_Daten_Panel"
        Me.Modelle_Kondensator_XY_Daten_Panel.Size = New System.Drawing.Size(271, 100)
        Me.Modelle_Kondensator_XY_Daten_Panel.TabIndex = 75
        Me.Modelle_Kondensator_XY_Daten_Panel.Visible = False
        '
        'Modelle_Kondensator_XY_Daten_Button1
        '
        Me.Modelle_Kondensator_XY_Daten_Button1.Location = New System.Drawing.Point(20, 30)
        Me.Modelle_Kondensator_XY_Daten_Button1.Name = "Modelle_Kondensator_XY_Daten_Button1"
        Me.Modelle_Kondensator_XY_Daten_Button1.Size = New System.Drawing.Size(43, 33)
        Me.Modelle_Kondensator_XY_Daten_Button1.TabIndex = 37
        Me.Modelle_Kondensator_XY_Daten_Button1.Text = "Button1"
        Me.Modelle_Kondensator_XY_Daten_Button1.UseVisualStyleBackColor = True
        Me.Modelle_Kondensator_XY_Daten_Button1.Visible = False
        '
        'Modelle_Kondensator_x_y_data_TextBox3
        '
        Me.Modelle_Kondensator_x_y_data_TextBox3.Location = New System.Drawing.Point(91, 20)
        Me.Modelle_Kondensator_x_y_data_TextBox3.Multiline = True
        Me.Modelle_Kondensator_x_y_data_TextBox3.Name = "Modelle_Kondensator_x_y_data_TextBox3"
        Me.Modelle_Kondensator_x_y_data_TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Modelle_Kondensator_x_y_data_TextBox3.Size = New System.Drawing.Size(178, 78)
        Me.Modelle_Kondensator_x_y_data_TextBox3.TabIndex = 39
        '
        'Modelle_Kondensator_Solver_Panel
        '
        Me.Modelle_Kondensator_Solver_Panel.BackColor = System.Drawing.Color.White
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.open_Material_Daten_PictureBox1)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Label15)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Kondensator_Fit_a3_TextBox4)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Sample_Points_theoretisher_Fit_TextBox1)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Label18)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Label6)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Kondensator_Fit_Er_TextBox3)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Kondensator_Fit_Iteration_TextBox1)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Label17)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Label16)
        Me.Modelle_Kondensator_Solver_Panel.Controls.Add(Me.Kondensator_Fit_Toleranz_TextBox2)
        Me.Modelle_Kondensator_Solver_Panel.Location = New System.Drawing.Point(357, 12)
        Me.Modelle_Kondensator_Solver_Panel.Name = "Modelle_Kondensator_Solver_Panel"
        Me.Modelle_Kondensator_Solver_Panel.Size = New System.Drawing.Size(271, 94)
        Me.Modelle_Kondensator_Solver_Panel.TabIndex = 76
        '
        'Modelle_Kondensator_Clipboard_Panel
        '
        Me.Modelle_Kondensator_Clipboard_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Modelle_Kondensator_Clipboard_Panel.Controls.Add(Me.Ergebniss_position_Legende_GroupBox)
        Me.Modelle_Kondensator_Clipboard_Panel.Controls.Add(Me.clip_board_results_GroupBox)
        Me.Modelle_Kondensator_Clipboard_Panel.Location = New System.Drawing.Point(12, 12)
        Me.Modelle_Kondensator_Clipboard_Panel.Name = "Modelle_Kondensator_Clipboard_Panel"
        Me.Modelle_Kondensator_Clipboard_Panel.Size = New System.Drawing.Size(320, 350)
        Me.Modelle_Kondensator_Clipboard_Panel.TabIndex = 77
        '
        'Ergebniss_position_Legende_GroupBox
        '
        Me.Ergebniss_position_Legende_GroupBox.Controls.Add(Me.Modell_clipboard_benutzer_RadioButton)
        Me.Ergebniss_position_Legende_GroupBox.Controls.Add(Me.Modell_clipboard_immer_unten_RadioButton)
        Me.Ergebniss_position_Legende_GroupBox.Controls.Add(Me.Modell_clipboard_dummy_Panel)
        Me.Ergebniss_position_Legende_GroupBox.Location = New System.Drawing.Point(13, 113)
        Me.Ergebniss_position_Legende_GroupBox.Name = "Ergebniss_position_Legende_GroupBox"
        Me.Ergebniss_position_Legende_GroupBox.Size = New System.Drawing.Size(289, 215)
        Me.Ergebniss_position_Legende_GroupBox.TabIndex = 91
        Me.Ergebniss_position_Legende_GroupBox.TabStop = False
        Me.Ergebniss_position_Legende_GroupBox.Text = "position Legend"
        '
        'Modell_clipboard_benutzer_RadioButton
        '
        Me.Modell_clipboard_benutzer_RadioButton.AutoSize = True
        Me.Modell_clipboard_benutzer_RadioButton.Checked = True
        Me.Modell_clipboard_benutzer_RadioButton.Location = New System.Drawing.Point(45, 21)
        Me.Modell_clipboard_benutzer_RadioButton.Name = "Modell_clipboard_benutzer_RadioButton"
        Me.Modell_clipboard_benutzer_RadioButton.Size = New System.Drawing.Size(77, 17)
        Me.Modell_clipboard_benutzer_RadioButton.TabIndex = 2
        Me.Modell_clipboard_benutzer_RadioButton.TabStop = True
        Me.Modell_clipboard_benutzer_RadioButton.Text = "user define"
        Me.Modell_clipboard_benutzer_RadioButton.UseVisualStyleBackColor = True
        '
        'Modell_clipboard_immer_unten_RadioButton
        '
        Me.Modell_clipboard_immer_unten_RadioButton.AutoSize = True
        Me.Modell_clipboard_immer_unten_RadioButton.Location = New System.Drawing.Point(162, 21)
        Me.Modell_clipboard_immer_unten_RadioButton.Name = "Modell_clipboard_immer_unten_RadioButton"
        Me.Modell_clipboard_immer_unten_RadioButton.Size = New System.Drawing.Size(97, 17)
        Me.Modell_clipboard_immer_unten_RadioButton.TabIndex = 1
        Me.Modell_clipboard_immer_unten_RadioButton.Text = "always bot side"
        Me.Modell_clipboard_immer_unten_RadioButton.UseVisualStyleBackColor = True
        '
        'Modell_clipboard_dummy_Panel
        '
        Me.Modell_clipboard_dummy_Panel.BackColor = System.Drawing.Color.Gainsboro
        Me.Modell_clipboard_dummy_Panel.Controls.Add(Me.Modell_clipboard_dummy_PictureBox)
        Me.Modell_clipboard_dummy_Panel.Location = New System.Drawing.Point(15, 44)
        Me.Modell_clipboard_dummy_Panel.Name = "Modell_clipboard_dummy_Panel"
        Me.Modell_clipboard_dummy_Panel.Size = New System.Drawing.Size(255, 165)
        Me.Modell_clipboard_dummy_Panel.TabIndex = 0
        '
        'Modell_clipboard_dummy_PictureBox
        '
        Me.Modell_clipboard_dummy_PictureBox.BackColor = System.Drawing.Color.White
        Me.Modell_clipboard_dummy_PictureBox.Location = New System.Drawing.Point(87, 67)
        Me.Modell_clipboard_dummy_PictureBox.Name = "Modell_clipboard_dummy_PictureBox"
        Me.Modell_clipboard_dummy_PictureBox.Size = New System.Drawing.Size(74, 23)
        Me.Modell_clipboard_dummy_PictureBox.TabIndex = 0
        Me.Modell_clipboard_dummy_PictureBox.TabStop = False
        '
        'clip_board_results_GroupBox
        '
        Me.clip_board_results_GroupBox.Controls.Add(Me.clipboard_size_y_TextBox_Modell)
        Me.clip_board_results_GroupBox.Controls.Add(Me.clipboard_size_x_TextBox_Modell)
        Me.clip_board_results_GroupBox.Controls.Add(Me.Label7)
        Me.clip_board_results_GroupBox.Controls.Add(Me.Label8)
        Me.clip_board_results_GroupBox.Location = New System.Drawing.Point(13, 17)
        Me.clip_board_results_GroupBox.Name = "clip_board_results_GroupBox"
        Me.clip_board_results_GroupBox.Size = New System.Drawing.Size(290, 90)
        Me.clip_board_results_GroupBox.TabIndex = 90
        Me.clip_board_results_GroupBox.TabStop = False
        Me.clip_board_results_GroupBox.Text = "clip board results"
        '
        'clipboard_size_y_TextBox_Modell
        '
        Me.clipboard_size_y_TextBox_Modell.Location = New System.Drawing.Point(162, 49)
        Me.clipboard_size_y_TextBox_Modell.Name = "clipboard_size_y_TextBox_Modell"
        Me.clipboard_size_y_TextBox_Modell.Size = New System.Drawing.Size(116, 20)
        Me.clipboard_size_y_TextBox_Modell.TabIndex = 80
        Me.clipboard_size_y_TextBox_Modell.Text = "400"
        '
        'clipboard_size_x_TextBox_Modell
        '
        Me.clipboard_size_x_TextBox_Modell.Location = New System.Drawing.Point(19, 49)
        Me.clipboard_size_x_TextBox_Modell.Name = "clipboard_size_x_TextBox_Modell"
        Me.clipboard_size_x_TextBox_Modell.Size = New System.Drawing.Size(116, 20)
        Me.clipboard_size_x_TextBox_Modell.TabIndex = 79
        Me.clipboard_size_x_TextBox_Modell.Text = "500"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(159, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "clip board size y"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "clip board size x"
        '
        'Modelle_wer_ruft_mich_auf_Label
        '
        Me.Modelle_wer_ruft_mich_auf_Label.AutoSize = True
        Me.Modelle_wer_ruft_mich_auf_Label.Location = New System.Drawing.Point(28, 372)
        Me.Modelle_wer_ruft_mich_auf_Label.Name = "Modelle_wer_ruft_mich_auf_Label"
        Me.Modelle_wer_ruft_mich_auf_Label.Size = New System.Drawing.Size(169, 13)
        Me.Modelle_wer_ruft_mich_auf_Label.TabIndex = 78
        Me.Modelle_wer_ruft_mich_auf_Label.Text = "Modelle_wer_ruft_mich_auf_Label"
        '
        'Modelle_Melde_Fenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 414)
        Me.Controls.Add(Me.Modelle_wer_ruft_mich_auf_Label)
        Me.Controls.Add(Me.Modelle_Kondensator_Clipboard_Panel)
        Me.Controls.Add(Me.Modelle_Kondensator_Solver_Panel)
        Me.Controls.Add(Me.Modelle_Kondensator_XY_Daten_Panel)
        Me.Controls.Add(Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Modelle_Melde_Fenster"
        Me.Text = "Modelle_Melde_Fenster"
        CType(Me.open_Material_Daten_PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.ResumeLayout(False)
        Me.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.PerformLayout()
        Me.Modelle_Kondensator_XY_Daten_Panel.ResumeLayout(False)
        Me.Modelle_Kondensator_XY_Daten_Panel.PerformLayout()
        Me.Modelle_Kondensator_Solver_Panel.ResumeLayout(False)
        Me.Modelle_Kondensator_Solver_Panel.PerformLayout()
        Me.Modelle_Kondensator_Clipboard_Panel.ResumeLayout(False)
        Me.Ergebniss_position_Legende_GroupBox.ResumeLayout(False)
        Me.Ergebniss_position_Legende_GroupBox.PerformLayout()
        Me.Modell_clipboard_dummy_Panel.ResumeLayout(False)
        CType(Me.Modell_clipboard_dummy_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.clip_board_results_GroupBox.ResumeLayout(False)
        Me.clip_board_results_GroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents open_Material_Daten_PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Kondensator_Fit_a3_TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Kondensator_Fit_Er_TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Kondensator_Fit_Toleranz_TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Kondensator_Fit_Iteration_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Sample_Points_theoretisher_Fit_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Modelle_Kondensator_X_Step_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Modelle_Kondensator_X_Ende_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Modelle_Kondensator_X_Start_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Modelle_Kondensator_XY_Daten_Panel As System.Windows.Forms.Panel
    Friend WithEvents Modelle_Kondensator_XY_Daten_Button1 As System.Windows.Forms.Button
    Friend WithEvents Modelle_Kondensator_Solver_Panel As System.Windows.Forms.Panel
    Friend WithEvents Modelle_Kondensator_Clipboard_Panel As System.Windows.Forms.Panel
    Friend WithEvents Ergebniss_position_Legende_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Modell_clipboard_benutzer_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Modell_clipboard_immer_unten_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Modell_clipboard_dummy_Panel As System.Windows.Forms.Panel
    Friend WithEvents Modell_clipboard_dummy_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents clip_board_results_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents clipboard_size_y_TextBox_Modell As System.Windows.Forms.TextBox
    Friend WithEvents clipboard_size_x_TextBox_Modell As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Modelle_wer_ruft_mich_auf_Label As System.Windows.Forms.Label
    Friend WithEvents Modelle_Kondensator_x_y_data_TextBox3 As System.Windows.Forms.TextBox
End Class
