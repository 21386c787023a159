<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class S_Parameter_Solver_Settings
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
        Me.TabControl_Solver_Setting = New System.Windows.Forms.TabControl()
        Me.TabControl_RLC_Fit_Setting = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found = New System.Windows.Forms.RadioButton()
        Me.RadioButton_calculate_with_max_number_for_pole_from_user = New System.Windows.Forms.RadioButton()
        Me.TabPage_Vector_Fitting = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.show_all_VectorFit_data_CheckBox = New System.Windows.Forms.CheckBox()
        Me.TabControl_Solver_Setting.SuspendLayout()
        Me.TabControl_RLC_Fit_Setting.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage_Vector_Fitting.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl_Solver_Setting
        '
        Me.TabControl_Solver_Setting.Controls.Add(Me.TabControl_RLC_Fit_Setting)
        Me.TabControl_Solver_Setting.Controls.Add(Me.TabPage_Vector_Fitting)
        Me.TabControl_Solver_Setting.Controls.Add(Me.TabPage1)
        Me.TabControl_Solver_Setting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Solver_Setting.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Solver_Setting.Name = "TabControl_Solver_Setting"
        Me.TabControl_Solver_Setting.SelectedIndex = 0
        Me.TabControl_Solver_Setting.Size = New System.Drawing.Size(506, 235)
        Me.TabControl_Solver_Setting.TabIndex = 0
        '
        'TabControl_RLC_Fit_Setting
        '
        Me.TabControl_RLC_Fit_Setting.Controls.Add(Me.GroupBox2)
        Me.TabControl_RLC_Fit_Setting.Location = New System.Drawing.Point(4, 22)
        Me.TabControl_RLC_Fit_Setting.Name = "TabControl_RLC_Fit_Setting"
        Me.TabControl_RLC_Fit_Setting.Padding = New System.Windows.Forms.Padding(3)
        Me.TabControl_RLC_Fit_Setting.Size = New System.Drawing.Size(498, 209)
        Me.TabControl_RLC_Fit_Setting.TabIndex = 1
        Me.TabControl_RLC_Fit_Setting.Text = "RLC fitting"
        Me.TabControl_RLC_Fit_Setting.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton_calculate_automatic_finish_when_first_solution_found)
        Me.GroupBox2.Controls.Add(Me.RadioButton_calculate_with_max_number_for_pole_from_user)
        Me.GroupBox2.Location = New System.Drawing.Point(25, 25)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(296, 98)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "algorithm strategy"
        '
        'RadioButton_calculate_automatic_finish_when_first_solution_found
        '
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found.AutoSize = True
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found.Location = New System.Drawing.Point(24, 28)
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found.Name = "RadioButton_calculate_automatic_finish_when_first_solution_found"
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found.Size = New System.Drawing.Size(264, 17)
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found.TabIndex = 1
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found.Text = "calculate automatic, finish when first solution found"
        Me.RadioButton_calculate_automatic_finish_when_first_solution_found.UseVisualStyleBackColor = True
        '
        'RadioButton_calculate_with_max_number_for_pole_from_user
        '
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.AutoSize = True
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.Checked = True
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.Location = New System.Drawing.Point(24, 62)
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.Name = "RadioButton_calculate_with_max_number_for_pole_from_user"
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.Size = New System.Drawing.Size(234, 17)
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.TabIndex = 0
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.TabStop = True
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.Text = "calculate with max number for pole from user"
        Me.RadioButton_calculate_with_max_number_for_pole_from_user.UseVisualStyleBackColor = True
        '
        'TabPage_Vector_Fitting
        '
        Me.TabPage_Vector_Fitting.Controls.Add(Me.GroupBox1)
        Me.TabPage_Vector_Fitting.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Vector_Fitting.Name = "TabPage_Vector_Fitting"
        Me.TabPage_Vector_Fitting.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Vector_Fitting.Size = New System.Drawing.Size(498, 209)
        Me.TabPage_Vector_Fitting.TabIndex = 0
        Me.TabPage_Vector_Fitting.Text = "vecotr fitting"
        Me.TabPage_Vector_Fitting.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 163)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "vector fitting settings for beta version"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(31, 19)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(241, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "include the constant term (d) in the fit function"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Enabled = False
        Me.CheckBox4.Location = New System.Drawing.Point(31, 131)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(150, 17)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "use complex starting poles"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Location = New System.Drawing.Point(31, 56)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(205, 17)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "include the s term (h) in the fit function"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Enabled = False
        Me.CheckBox3.Location = New System.Drawing.Point(31, 93)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(214, 17)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "use logarithmically spaced starting poles"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.show_all_VectorFit_data_CheckBox)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(498, 209)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "debug settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'show_all_VectorFit_data_CheckBox
        '
        Me.show_all_VectorFit_data_CheckBox.AutoSize = True
        Me.show_all_VectorFit_data_CheckBox.Location = New System.Drawing.Point(56, 47)
        Me.show_all_VectorFit_data_CheckBox.Name = "show_all_VectorFit_data_CheckBox"
        Me.show_all_VectorFit_data_CheckBox.Size = New System.Drawing.Size(133, 17)
        Me.show_all_VectorFit_data_CheckBox.TabIndex = 0
        Me.show_all_VectorFit_data_CheckBox.Text = "show all VectorFit data"
        Me.show_all_VectorFit_data_CheckBox.UseVisualStyleBackColor = True
        '
        'S_Parameter_Solver_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(506, 235)
        Me.Controls.Add(Me.TabControl_Solver_Setting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "S_Parameter_Solver_Settings"
        Me.Text = "solver settings"
        Me.TabControl_Solver_Setting.ResumeLayout(False)
        Me.TabControl_RLC_Fit_Setting.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage_Vector_Fitting.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl_Solver_Setting As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Vector_Fitting As System.Windows.Forms.TabPage
    Friend WithEvents TabControl_RLC_Fit_Setting As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_calculate_automatic_finish_when_first_solution_found As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_calculate_with_max_number_for_pole_from_user As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents show_all_VectorFit_data_CheckBox As System.Windows.Forms.CheckBox
End Class
