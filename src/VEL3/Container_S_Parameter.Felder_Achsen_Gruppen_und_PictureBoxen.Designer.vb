Partial Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton_Lin_Phase_S_Parameter As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_Phase_Max_S_Parameter As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Phase_Min_S_Parameter As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_S_par_Frequenz As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_X_Achse_Log_S_Parameter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_X_Achse_Lin_S_Parameter As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_Frequenz_Max_S_Parameter As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Frequenz_Min_S_Parameter As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_S_par_Mag As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_log_Mag_S_Parameter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_lin_Mag_S_Parameter As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_Mag_Max_S_Parameter As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Mag_Min_S_Parameter As System.Windows.Forms.TextBox
    Friend WithEvents Panel_for_PictureBoxen As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_Phase_S_Parameter As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_Mag_S_Parameter As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents S_Parameter_ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EigenschaftenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuellenModelFürSpiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RLCModelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteSParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ComboBox_mtol_fft As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_window_fft As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1_nfft As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Berechne_Y_ParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Berechne_Z_ParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortHybridModelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox_S_Parameter_Legende As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
End Class
