<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LT_Spice_Plot_Data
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LT_Spice_Plot_Data))
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.Save_LT_Spice_Plot_Data = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Update_Start_ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Update_Stop_ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.dBuV_Help_ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.frequency_range_from_display_RadioButton = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Eigenschaft_1_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Eigenschaft_2_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Eigenschaft_3_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Eigenschaft_4_RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.quasi_peak_value_CheckBox = New System.Windows.Forms.CheckBox()
        Me.rms_value_CheckBox = New System.Windows.Forms.CheckBox()
        Me.avg_or_phase_value_CheckBox = New System.Windows.Forms.CheckBox()
        Me.peak_value_CheckBox = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.delete_load_data_ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton16, Me.delete_load_data_ToolStripButton, Me.Save_LT_Spice_Plot_Data, Me.ToolStripSeparator23, Me.ToolStripButton21, Me.ToolStripSeparator1, Me.Update_Start_ToolStripButton, Me.Update_Stop_ToolStripButton, Me.ToolStripSeparator2, Me.dBuV_Help_ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(711, 25)
        Me.ToolStrip2.TabIndex = 77
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton16.Text = "ToolStripButton1"
        Me.ToolStripButton16.ToolTipText = "open LT Spice plot settings"
        '
        'Save_LT_Spice_Plot_Data
        '
        Me.Save_LT_Spice_Plot_Data.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Save_LT_Spice_Plot_Data.Image = CType(resources.GetObject("Save_LT_Spice_Plot_Data.Image"), System.Drawing.Image)
        Me.Save_LT_Spice_Plot_Data.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Save_LT_Spice_Plot_Data.Name = "Save_LT_Spice_Plot_Data"
        Me.Save_LT_Spice_Plot_Data.Size = New System.Drawing.Size(23, 22)
        Me.Save_LT_Spice_Plot_Data.Text = "ToolStripButton1"
        Me.Save_LT_Spice_Plot_Data.ToolTipText = "save as *.plt"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton21.Text = "ToolStripButton2"
        Me.ToolStripButton21.ToolTipText = "copy to clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Update_Start_ToolStripButton
        '
        Me.Update_Start_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Update_Start_ToolStripButton.Image = CType(resources.GetObject("Update_Start_ToolStripButton.Image"), System.Drawing.Image)
        Me.Update_Start_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Update_Start_ToolStripButton.Name = "Update_Start_ToolStripButton"
        Me.Update_Start_ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.Update_Start_ToolStripButton.Text = "ToolStripButton1"
        Me.Update_Start_ToolStripButton.ToolTipText = "update start"
        '
        'Update_Stop_ToolStripButton
        '
        Me.Update_Stop_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Update_Stop_ToolStripButton.Image = CType(resources.GetObject("Update_Stop_ToolStripButton.Image"), System.Drawing.Image)
        Me.Update_Stop_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Update_Stop_ToolStripButton.Name = "Update_Stop_ToolStripButton"
        Me.Update_Stop_ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.Update_Stop_ToolStripButton.Text = "ToolStripButton2"
        Me.Update_Stop_ToolStripButton.ToolTipText = "update stop"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'dBuV_Help_ToolStripButton3
        '
        Me.dBuV_Help_ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.dBuV_Help_ToolStripButton3.Image = CType(resources.GetObject("dBuV_Help_ToolStripButton3.Image"), System.Drawing.Image)
        Me.dBuV_Help_ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.dBuV_Help_ToolStripButton3.Name = "dBuV_Help_ToolStripButton3"
        Me.dBuV_Help_ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.dBuV_Help_ToolStripButton3.Text = "ToolStripButton3"
        Me.dBuV_Help_ToolStripButton3.ToolTipText = "help"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(711, 144)
        Me.Panel1.TabIndex = 78
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.frequency_range_from_display_RadioButton)
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.GroupBox4.Location = New System.Drawing.Point(491, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(197, 117)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "frequency range"
        '
        'frequency_range_from_display_RadioButton
        '
        Me.frequency_range_from_display_RadioButton.AutoSize = True
        Me.frequency_range_from_display_RadioButton.Location = New System.Drawing.Point(15, 42)
        Me.frequency_range_from_display_RadioButton.Name = "frequency_range_from_display_RadioButton"
        Me.frequency_range_from_display_RadioButton.Size = New System.Drawing.Size(160, 17)
        Me.frequency_range_from_display_RadioButton.TabIndex = 1
        Me.frequency_range_from_display_RadioButton.Text = "frequency range from display"
        Me.frequency_range_from_display_RadioButton.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(15, 18)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(118, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "frequency range full"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton9)
        Me.GroupBox3.Controls.Add(Me.RadioButton6)
        Me.GroupBox3.Controls.Add(Me.RadioButton8)
        Me.GroupBox3.Controls.Add(Me.RadioButton7)
        Me.GroupBox3.Location = New System.Drawing.Point(359, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(126, 117)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "select style"
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(18, 88)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton9.TabIndex = 6
        Me.RadioButton9.Text = "Eigenschaft_4"
        Me.RadioButton9.UseVisualStyleBackColor = True
        Me.RadioButton9.Visible = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Location = New System.Drawing.Point(18, 19)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(46, 17)
        Me.RadioButton6.TabIndex = 8
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "solid"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(18, 65)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton8.TabIndex = 5
        Me.RadioButton8.Text = "Eigenschaft_3"
        Me.RadioButton8.UseVisualStyleBackColor = True
        Me.RadioButton8.Visible = False
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(18, 42)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(40, 17)
        Me.RadioButton7.TabIndex = 7
        Me.RadioButton7.Text = "dot"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Eigenschaft_1_RadioButton)
        Me.GroupBox2.Controls.Add(Me.Eigenschaft_2_RadioButton)
        Me.GroupBox2.Controls.Add(Me.Eigenschaft_3_RadioButton)
        Me.GroupBox2.Controls.Add(Me.Eigenschaft_4_RadioButton)
        Me.GroupBox2.Location = New System.Drawing.Point(227, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(126, 117)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "select color"
        '
        'Eigenschaft_1_RadioButton
        '
        Me.Eigenschaft_1_RadioButton.AutoSize = True
        Me.Eigenschaft_1_RadioButton.Checked = True
        Me.Eigenschaft_1_RadioButton.Location = New System.Drawing.Point(16, 19)
        Me.Eigenschaft_1_RadioButton.Name = "Eigenschaft_1_RadioButton"
        Me.Eigenschaft_1_RadioButton.Size = New System.Drawing.Size(40, 17)
        Me.Eigenschaft_1_RadioButton.TabIndex = 4
        Me.Eigenschaft_1_RadioButton.TabStop = True
        Me.Eigenschaft_1_RadioButton.Text = "red"
        Me.Eigenschaft_1_RadioButton.UseVisualStyleBackColor = True
        '
        'Eigenschaft_2_RadioButton
        '
        Me.Eigenschaft_2_RadioButton.AutoSize = True
        Me.Eigenschaft_2_RadioButton.Location = New System.Drawing.Point(16, 42)
        Me.Eigenschaft_2_RadioButton.Name = "Eigenschaft_2_RadioButton"
        Me.Eigenschaft_2_RadioButton.Size = New System.Drawing.Size(52, 17)
        Me.Eigenschaft_2_RadioButton.TabIndex = 3
        Me.Eigenschaft_2_RadioButton.Text = "green"
        Me.Eigenschaft_2_RadioButton.UseVisualStyleBackColor = True
        '
        'Eigenschaft_3_RadioButton
        '
        Me.Eigenschaft_3_RadioButton.AutoSize = True
        Me.Eigenschaft_3_RadioButton.Location = New System.Drawing.Point(16, 65)
        Me.Eigenschaft_3_RadioButton.Name = "Eigenschaft_3_RadioButton"
        Me.Eigenschaft_3_RadioButton.Size = New System.Drawing.Size(93, 17)
        Me.Eigenschaft_3_RadioButton.TabIndex = 0
        Me.Eigenschaft_3_RadioButton.Text = "Eigenschaft_3"
        Me.Eigenschaft_3_RadioButton.UseVisualStyleBackColor = True
        '
        'Eigenschaft_4_RadioButton
        '
        Me.Eigenschaft_4_RadioButton.AutoSize = True
        Me.Eigenschaft_4_RadioButton.Location = New System.Drawing.Point(16, 88)
        Me.Eigenschaft_4_RadioButton.Name = "Eigenschaft_4_RadioButton"
        Me.Eigenschaft_4_RadioButton.Size = New System.Drawing.Size(93, 17)
        Me.Eigenschaft_4_RadioButton.TabIndex = 2
        Me.Eigenschaft_4_RadioButton.Text = "Eigenschaft_4"
        Me.Eigenschaft_4_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.quasi_peak_value_CheckBox)
        Me.GroupBox1.Controls.Add(Me.rms_value_CheckBox)
        Me.GroupBox1.Controls.Add(Me.avg_or_phase_value_CheckBox)
        Me.GroupBox1.Controls.Add(Me.peak_value_CheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 117)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "select value"
        '
        'quasi_peak_value_CheckBox
        '
        Me.quasi_peak_value_CheckBox.AutoSize = True
        Me.quasi_peak_value_CheckBox.Location = New System.Drawing.Point(17, 88)
        Me.quasi_peak_value_CheckBox.Name = "quasi_peak_value_CheckBox"
        Me.quasi_peak_value_CheckBox.Size = New System.Drawing.Size(107, 17)
        Me.quasi_peak_value_CheckBox.TabIndex = 3
        Me.quasi_peak_value_CheckBox.Text = "quasi peak value"
        Me.quasi_peak_value_CheckBox.UseVisualStyleBackColor = True
        '
        'rms_value_CheckBox
        '
        Me.rms_value_CheckBox.AutoSize = True
        Me.rms_value_CheckBox.Location = New System.Drawing.Point(17, 65)
        Me.rms_value_CheckBox.Name = "rms_value_CheckBox"
        Me.rms_value_CheckBox.Size = New System.Drawing.Size(71, 17)
        Me.rms_value_CheckBox.TabIndex = 2
        Me.rms_value_CheckBox.Text = "rms value"
        Me.rms_value_CheckBox.UseVisualStyleBackColor = True
        '
        'avg_or_phase_value_CheckBox
        '
        Me.avg_or_phase_value_CheckBox.AutoSize = True
        Me.avg_or_phase_value_CheckBox.Location = New System.Drawing.Point(17, 41)
        Me.avg_or_phase_value_CheckBox.Name = "avg_or_phase_value_CheckBox"
        Me.avg_or_phase_value_CheckBox.Size = New System.Drawing.Size(117, 17)
        Me.avg_or_phase_value_CheckBox.TabIndex = 1
        Me.avg_or_phase_value_CheckBox.Text = "avg or phase value"
        Me.avg_or_phase_value_CheckBox.UseVisualStyleBackColor = True
        '
        'peak_value_CheckBox
        '
        Me.peak_value_CheckBox.AutoSize = True
        Me.peak_value_CheckBox.Checked = True
        Me.peak_value_CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.peak_value_CheckBox.Location = New System.Drawing.Point(17, 18)
        Me.peak_value_CheckBox.Name = "peak_value_CheckBox"
        Me.peak_value_CheckBox.Size = New System.Drawing.Size(79, 17)
        Me.peak_value_CheckBox.TabIndex = 0
        Me.peak_value_CheckBox.Text = "peak value"
        Me.peak_value_CheckBox.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 311)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(711, 12)
        Me.Panel2.TabIndex = 80
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(259, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "wait.............."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 1)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(245, 10)
        Me.ProgressBar1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(0, 169)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(711, 142)
        Me.TextBox1.TabIndex = 81
        '
        'delete_load_data_ToolStripButton
        '
        Me.delete_load_data_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.delete_load_data_ToolStripButton.Image = CType(resources.GetObject("delete_load_data_ToolStripButton.Image"), System.Drawing.Image)
        Me.delete_load_data_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.delete_load_data_ToolStripButton.Name = "delete_load_data_ToolStripButton"
        Me.delete_load_data_ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.delete_load_data_ToolStripButton.Text = "delete_load_data_ToolStripButton"
        Me.delete_load_data_ToolStripButton.ToolTipText = "delete load data from plt-file"
        '
        'LT_Spice_Plot_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(711, 323)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "LT_Spice_Plot_Data"
        Me.Text = "LT Spice plot data export"
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Save_LT_Spice_Plot_Data As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dBuV_Help_ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Eigenschaft_1_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Eigenschaft_2_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Eigenschaft_3_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Eigenschaft_4_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Update_Start_ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents rms_value_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents avg_or_phase_value_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents peak_value_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents quasi_peak_value_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Update_Stop_ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents frequency_range_from_display_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents delete_load_data_ToolStripButton As System.Windows.Forms.ToolStripButton
End Class
