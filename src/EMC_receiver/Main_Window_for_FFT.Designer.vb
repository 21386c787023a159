<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Window_for_FFT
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1_dBuV = New System.Windows.Forms.Label()
        Me.ProgressBar1_dBuV = New System.Windows.Forms.ProgressBar()
        Me.Log_Data_TextBox = New System.Windows.Forms.TextBox()
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox = New System.Windows.Forms.TextBox()
        Me.dBuV_over_Sampling_slow_Algo_Text = New System.Windows.Forms.TextBox()
        Me.qp_slow_CheckBox = New System.Windows.Forms.CheckBox()
        Me.ProgressBar2_dBuV = New System.Windows.Forms.ProgressBar()
        Me.Label2_dBuV = New System.Windows.Forms.Label()
        Me.Transducer_off_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Transducer_const_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Transducer_file_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Transduce_const_Wert_TextBox = New System.Windows.Forms.TextBox()
        Me.Transducer_FileName_TextBox = New System.Windows.Forms.TextBox()
        Me.Transducer_FilePfad_Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1_dBuV
        '
        Me.Label1_dBuV.AutoSize = True
        Me.Label1_dBuV.Location = New System.Drawing.Point(12, 9)
        Me.Label1_dBuV.Name = "Label1_dBuV"
        Me.Label1_dBuV.Size = New System.Drawing.Size(94, 13)
        Me.Label1_dBuV.TabIndex = 3
        Me.Label1_dBuV.Text = "waiting for data....."
        '
        'ProgressBar1_dBuV
        '
        Me.ProgressBar1_dBuV.Location = New System.Drawing.Point(15, 25)
        Me.ProgressBar1_dBuV.Name = "ProgressBar1_dBuV"
        Me.ProgressBar1_dBuV.Size = New System.Drawing.Size(155, 12)
        Me.ProgressBar1_dBuV.TabIndex = 4
        '
        'Log_Data_TextBox
        '
        Me.Log_Data_TextBox.Location = New System.Drawing.Point(422, 195)
        Me.Log_Data_TextBox.Multiline = True
        Me.Log_Data_TextBox.Name = "Log_Data_TextBox"
        Me.Log_Data_TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Log_Data_TextBox.Size = New System.Drawing.Size(499, 255)
        Me.Log_Data_TextBox.TabIndex = 5
        '
        'dBuV_max_Fenster_der_BW_Begrenzung_CheckBox
        '
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.AutoSize = True
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Location = New System.Drawing.Point(84, 189)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Name = "dBuV_max_Fenster_der_BW_Begrenzung_CheckBox"
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Size = New System.Drawing.Size(150, 17)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.TabIndex = 10
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Text = "max Nr. Sampling Window"
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.ThreeState = True
        Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(81, 162)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 13)
        Me.Label36.TabIndex = 9
        Me.Label36.Text = "over sampling"
        '
        'dBuV_max_Fenster_der_BW_Begrenzung_TextBox
        '
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Enabled = False
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Location = New System.Drawing.Point(240, 186)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Name = "dBuV_max_Fenster_der_BW_Begrenzung_TextBox"
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Size = New System.Drawing.Size(85, 20)
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.TabIndex = 11
        Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text = "5"
        '
        'dBuV_over_Sampling_slow_Algo_Text
        '
        Me.dBuV_over_Sampling_slow_Algo_Text.Location = New System.Drawing.Point(166, 159)
        Me.dBuV_over_Sampling_slow_Algo_Text.Name = "dBuV_over_Sampling_slow_Algo_Text"
        Me.dBuV_over_Sampling_slow_Algo_Text.Size = New System.Drawing.Size(68, 20)
        Me.dBuV_over_Sampling_slow_Algo_Text.TabIndex = 12
        Me.dBuV_over_Sampling_slow_Algo_Text.Text = "2"
        '
        'qp_slow_CheckBox
        '
        Me.qp_slow_CheckBox.AutoSize = True
        Me.qp_slow_CheckBox.Location = New System.Drawing.Point(84, 212)
        Me.qp_slow_CheckBox.Name = "qp_slow_CheckBox"
        Me.qp_slow_CheckBox.Size = New System.Drawing.Size(154, 17)
        Me.qp_slow_CheckBox.TabIndex = 13
        Me.qp_slow_CheckBox.Text = "quasi peak on/off (test !!!!!)"
        Me.qp_slow_CheckBox.UseVisualStyleBackColor = True
        '
        'ProgressBar2_dBuV
        '
        Me.ProgressBar2_dBuV.Location = New System.Drawing.Point(15, 57)
        Me.ProgressBar2_dBuV.Name = "ProgressBar2_dBuV"
        Me.ProgressBar2_dBuV.Size = New System.Drawing.Size(155, 12)
        Me.ProgressBar2_dBuV.TabIndex = 15
        '
        'Label2_dBuV
        '
        Me.Label2_dBuV.AutoSize = True
        Me.Label2_dBuV.Location = New System.Drawing.Point(12, 41)
        Me.Label2_dBuV.Name = "Label2_dBuV"
        Me.Label2_dBuV.Size = New System.Drawing.Size(64, 13)
        Me.Label2_dBuV.TabIndex = 14
        Me.Label2_dBuV.Text = "start FFT....."
        '
        'Transducer_off_RadioButton
        '
        Me.Transducer_off_RadioButton.AutoSize = True
        Me.Transducer_off_RadioButton.Location = New System.Drawing.Point(73, 279)
        Me.Transducer_off_RadioButton.Name = "Transducer_off_RadioButton"
        Me.Transducer_off_RadioButton.Size = New System.Drawing.Size(94, 17)
        Me.Transducer_off_RadioButton.TabIndex = 16
        Me.Transducer_off_RadioButton.TabStop = True
        Me.Transducer_off_RadioButton.Text = "Transducer off"
        Me.Transducer_off_RadioButton.UseVisualStyleBackColor = True
        '
        'Transducer_const_RadioButton
        '
        Me.Transducer_const_RadioButton.AutoSize = True
        Me.Transducer_const_RadioButton.Location = New System.Drawing.Point(73, 314)
        Me.Transducer_const_RadioButton.Name = "Transducer_const_RadioButton"
        Me.Transducer_const_RadioButton.Size = New System.Drawing.Size(108, 17)
        Me.Transducer_const_RadioButton.TabIndex = 17
        Me.Transducer_const_RadioButton.TabStop = True
        Me.Transducer_const_RadioButton.Text = "Transducer const"
        Me.Transducer_const_RadioButton.UseVisualStyleBackColor = True
        '
        'Transducer_file_RadioButton
        '
        Me.Transducer_file_RadioButton.AutoSize = True
        Me.Transducer_file_RadioButton.Location = New System.Drawing.Point(73, 347)
        Me.Transducer_file_RadioButton.Name = "Transducer_file_RadioButton"
        Me.Transducer_file_RadioButton.Size = New System.Drawing.Size(95, 17)
        Me.Transducer_file_RadioButton.TabIndex = 18
        Me.Transducer_file_RadioButton.TabStop = True
        Me.Transducer_file_RadioButton.Text = "Transducer file"
        Me.Transducer_file_RadioButton.UseVisualStyleBackColor = True
        '
        'Transduce_const_Wert_TextBox
        '
        Me.Transduce_const_Wert_TextBox.Location = New System.Drawing.Point(204, 311)
        Me.Transduce_const_Wert_TextBox.Name = "Transduce_const_Wert_TextBox"
        Me.Transduce_const_Wert_TextBox.Size = New System.Drawing.Size(103, 20)
        Me.Transduce_const_Wert_TextBox.TabIndex = 19
        '
        'Transducer_FileName_TextBox
        '
        Me.Transducer_FileName_TextBox.Location = New System.Drawing.Point(95, 370)
        Me.Transducer_FileName_TextBox.Name = "Transducer_FileName_TextBox"
        Me.Transducer_FileName_TextBox.Size = New System.Drawing.Size(212, 20)
        Me.Transducer_FileName_TextBox.TabIndex = 20
        Me.Transducer_FileName_TextBox.Text = "----"
        '
        'Transducer_FilePfad_Label
        '
        Me.Transducer_FilePfad_Label.AutoSize = True
        Me.Transducer_FilePfad_Label.Location = New System.Drawing.Point(92, 403)
        Me.Transducer_FilePfad_Label.Name = "Transducer_FilePfad_Label"
        Me.Transducer_FilePfad_Label.Size = New System.Drawing.Size(101, 13)
        Me.Transducer_FilePfad_Label.TabIndex = 21
        Me.Transducer_FilePfad_Label.Text = "Pfad für Transducer"
        '
        'Main_Window_for_FFT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(335, 93)
        Me.Controls.Add(Me.Transducer_FilePfad_Label)
        Me.Controls.Add(Me.Transducer_FileName_TextBox)
        Me.Controls.Add(Me.Transduce_const_Wert_TextBox)
        Me.Controls.Add(Me.Transducer_file_RadioButton)
        Me.Controls.Add(Me.Transducer_const_RadioButton)
        Me.Controls.Add(Me.Transducer_off_RadioButton)
        Me.Controls.Add(Me.ProgressBar2_dBuV)
        Me.Controls.Add(Me.Label2_dBuV)
        Me.Controls.Add(Me.qp_slow_CheckBox)
        Me.Controls.Add(Me.dBuV_over_Sampling_slow_Algo_Text)
        Me.Controls.Add(Me.dBuV_max_Fenster_der_BW_Begrenzung_TextBox)
        Me.Controls.Add(Me.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Log_Data_TextBox)
        Me.Controls.Add(Me.ProgressBar1_dBuV)
        Me.Controls.Add(Me.Label1_dBuV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Main_Window_for_FFT"
        Me.Text = """FFT Solver with : """
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1_dBuV As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1_dBuV As System.Windows.Forms.ProgressBar
    Friend WithEvents Log_Data_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents dBuV_max_Fenster_der_BW_Begrenzung_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents dBuV_max_Fenster_der_BW_Begrenzung_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents dBuV_over_Sampling_slow_Algo_Text As System.Windows.Forms.TextBox
    Friend WithEvents qp_slow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar2_dBuV As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2_dBuV As System.Windows.Forms.Label
    Friend WithEvents Transducer_off_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Transducer_const_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Transducer_file_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Transduce_const_Wert_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Transducer_FileName_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Transducer_FilePfad_Label As System.Windows.Forms.Label

End Class
