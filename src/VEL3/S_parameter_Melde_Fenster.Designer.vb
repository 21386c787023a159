<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class S_parameter_Melde_Fenster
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
        Me.Settings_Ergebniss_Panel1 = New System.Windows.Forms.Panel()
        Me.S_Parameter__position_Legende_GroupBox = New System.Windows.Forms.GroupBox()
        Me.S_Parameter_clipboard_benutzer_RadioButton = New System.Windows.Forms.RadioButton()
        Me.S_Parameter_clipboard_immer_unten_RadioButton = New System.Windows.Forms.RadioButton()
        Me.S_Parameter_clipboard_dummy_Panel = New System.Windows.Forms.Panel()
        Me.S_Parameter_clipboard_dummy_PictureBox = New System.Windows.Forms.PictureBox()
        Me.S_Parameter_clip_board_results_GroupBox = New System.Windows.Forms.GroupBox()
        Me.S_Parameter_clipboard_size_y_TextBox = New System.Windows.Forms.TextBox()
        Me.S_Parameter_clipboard_size_x_TextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Settings_Ergebniss_Panel1.SuspendLayout()
        Me.S_Parameter__position_Legende_GroupBox.SuspendLayout()
        Me.S_Parameter_clipboard_dummy_Panel.SuspendLayout()
        CType(Me.S_Parameter_clipboard_dummy_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.S_Parameter_clip_board_results_GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Settings_Ergebniss_Panel1
        '
        Me.Settings_Ergebniss_Panel1.BackColor = System.Drawing.Color.White
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.S_Parameter__position_Legende_GroupBox)
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.S_Parameter_clip_board_results_GroupBox)
        Me.Settings_Ergebniss_Panel1.Controls.Add(Me.Button3)
        Me.Settings_Ergebniss_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Settings_Ergebniss_Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Settings_Ergebniss_Panel1.Name = "Settings_Ergebniss_Panel1"
        Me.Settings_Ergebniss_Panel1.Size = New System.Drawing.Size(327, 400)
        Me.Settings_Ergebniss_Panel1.TabIndex = 90
        '
        'S_Parameter__position_Legende_GroupBox
        '
        Me.S_Parameter__position_Legende_GroupBox.Controls.Add(Me.S_Parameter_clipboard_benutzer_RadioButton)
        Me.S_Parameter__position_Legende_GroupBox.Controls.Add(Me.S_Parameter_clipboard_immer_unten_RadioButton)
        Me.S_Parameter__position_Legende_GroupBox.Controls.Add(Me.S_Parameter_clipboard_dummy_Panel)
        Me.S_Parameter__position_Legende_GroupBox.Location = New System.Drawing.Point(26, 113)
        Me.S_Parameter__position_Legende_GroupBox.Name = "S_Parameter__position_Legende_GroupBox"
        Me.S_Parameter__position_Legende_GroupBox.Size = New System.Drawing.Size(289, 215)
        Me.S_Parameter__position_Legende_GroupBox.TabIndex = 89
        Me.S_Parameter__position_Legende_GroupBox.TabStop = False
        Me.S_Parameter__position_Legende_GroupBox.Text = "position Legend"
        '
        'S_Parameter_clipboard_benutzer_RadioButton
        '
        Me.S_Parameter_clipboard_benutzer_RadioButton.AutoSize = True
        Me.S_Parameter_clipboard_benutzer_RadioButton.Checked = True
        Me.S_Parameter_clipboard_benutzer_RadioButton.Location = New System.Drawing.Point(45, 21)
        Me.S_Parameter_clipboard_benutzer_RadioButton.Name = "S_Parameter_clipboard_benutzer_RadioButton"
        Me.S_Parameter_clipboard_benutzer_RadioButton.Size = New System.Drawing.Size(77, 17)
        Me.S_Parameter_clipboard_benutzer_RadioButton.TabIndex = 2
        Me.S_Parameter_clipboard_benutzer_RadioButton.TabStop = True
        Me.S_Parameter_clipboard_benutzer_RadioButton.Text = "user define"
        Me.S_Parameter_clipboard_benutzer_RadioButton.UseVisualStyleBackColor = True
        '
        'S_Parameter_clipboard_immer_unten_RadioButton
        '
        Me.S_Parameter_clipboard_immer_unten_RadioButton.AutoSize = True
        Me.S_Parameter_clipboard_immer_unten_RadioButton.Location = New System.Drawing.Point(162, 21)
        Me.S_Parameter_clipboard_immer_unten_RadioButton.Name = "S_Parameter_clipboard_immer_unten_RadioButton"
        Me.S_Parameter_clipboard_immer_unten_RadioButton.Size = New System.Drawing.Size(97, 17)
        Me.S_Parameter_clipboard_immer_unten_RadioButton.TabIndex = 1
        Me.S_Parameter_clipboard_immer_unten_RadioButton.Text = "always bot side"
        Me.S_Parameter_clipboard_immer_unten_RadioButton.UseVisualStyleBackColor = True
        '
        'S_Parameter_clipboard_dummy_Panel
        '
        Me.S_Parameter_clipboard_dummy_Panel.BackColor = System.Drawing.Color.Gainsboro
        Me.S_Parameter_clipboard_dummy_Panel.Controls.Add(Me.S_Parameter_clipboard_dummy_PictureBox)
        Me.S_Parameter_clipboard_dummy_Panel.Location = New System.Drawing.Point(15, 44)
        Me.S_Parameter_clipboard_dummy_Panel.Name = "S_Parameter_clipboard_dummy_Panel"
        Me.S_Parameter_clipboard_dummy_Panel.Size = New System.Drawing.Size(255, 165)
        Me.S_Parameter_clipboard_dummy_Panel.TabIndex = 0
        '
        'S_Parameter_clipboard_dummy_PictureBox
        '
        Me.S_Parameter_clipboard_dummy_PictureBox.BackColor = System.Drawing.Color.White
        Me.S_Parameter_clipboard_dummy_PictureBox.Location = New System.Drawing.Point(87, 67)
        Me.S_Parameter_clipboard_dummy_PictureBox.Name = "S_Parameter_clipboard_dummy_PictureBox"
        Me.S_Parameter_clipboard_dummy_PictureBox.Size = New System.Drawing.Size(74, 23)
        Me.S_Parameter_clipboard_dummy_PictureBox.TabIndex = 0
        Me.S_Parameter_clipboard_dummy_PictureBox.TabStop = False
        '
        'S_Parameter_clip_board_results_GroupBox
        '
        Me.S_Parameter_clip_board_results_GroupBox.Controls.Add(Me.S_Parameter_clipboard_size_y_TextBox)
        Me.S_Parameter_clip_board_results_GroupBox.Controls.Add(Me.S_Parameter_clipboard_size_x_TextBox)
        Me.S_Parameter_clip_board_results_GroupBox.Controls.Add(Me.Label7)
        Me.S_Parameter_clip_board_results_GroupBox.Controls.Add(Me.Label8)
        Me.S_Parameter_clip_board_results_GroupBox.Location = New System.Drawing.Point(26, 17)
        Me.S_Parameter_clip_board_results_GroupBox.Name = "S_Parameter_clip_board_results_GroupBox"
        Me.S_Parameter_clip_board_results_GroupBox.Size = New System.Drawing.Size(290, 90)
        Me.S_Parameter_clip_board_results_GroupBox.TabIndex = 84
        Me.S_Parameter_clip_board_results_GroupBox.TabStop = False
        Me.S_Parameter_clip_board_results_GroupBox.Text = "clip board S-Parameter"
        '
        'S_Parameter_clipboard_size_y_TextBox
        '
        Me.S_Parameter_clipboard_size_y_TextBox.Location = New System.Drawing.Point(162, 49)
        Me.S_Parameter_clipboard_size_y_TextBox.Name = "S_Parameter_clipboard_size_y_TextBox"
        Me.S_Parameter_clipboard_size_y_TextBox.Size = New System.Drawing.Size(116, 20)
        Me.S_Parameter_clipboard_size_y_TextBox.TabIndex = 80
        Me.S_Parameter_clipboard_size_y_TextBox.Text = "400"
        '
        'S_Parameter_clipboard_size_x_TextBox
        '
        Me.S_Parameter_clipboard_size_x_TextBox.Location = New System.Drawing.Point(19, 49)
        Me.S_Parameter_clipboard_size_x_TextBox.Name = "S_Parameter_clipboard_size_x_TextBox"
        Me.S_Parameter_clipboard_size_x_TextBox.Size = New System.Drawing.Size(116, 20)
        Me.S_Parameter_clipboard_size_x_TextBox.TabIndex = 79
        Me.S_Parameter_clipboard_size_x_TextBox.Text = "500"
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
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(167, 351)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(149, 29)
        Me.Button3.TabIndex = 78
        Me.Button3.Text = "ok"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'S_parameter_Melde_Fenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 400)
        Me.Controls.Add(Me.Settings_Ergebniss_Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "S_parameter_Melde_Fenster"
        Me.Text = "settings for clipboard"
        Me.Settings_Ergebniss_Panel1.ResumeLayout(False)
        Me.S_Parameter__position_Legende_GroupBox.ResumeLayout(False)
        Me.S_Parameter__position_Legende_GroupBox.PerformLayout()
        Me.S_Parameter_clipboard_dummy_Panel.ResumeLayout(False)
        CType(Me.S_Parameter_clipboard_dummy_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.S_Parameter_clip_board_results_GroupBox.ResumeLayout(False)
        Me.S_Parameter_clip_board_results_GroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Settings_Ergebniss_Panel1 As System.Windows.Forms.Panel
    Friend WithEvents S_Parameter__position_Legende_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents S_Parameter_clipboard_benutzer_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents S_Parameter_clipboard_immer_unten_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents S_Parameter_clipboard_dummy_Panel As System.Windows.Forms.Panel
    Friend WithEvents S_Parameter_clipboard_dummy_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents S_Parameter_clip_board_results_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents S_Parameter_clipboard_size_y_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents S_Parameter_clipboard_size_x_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
