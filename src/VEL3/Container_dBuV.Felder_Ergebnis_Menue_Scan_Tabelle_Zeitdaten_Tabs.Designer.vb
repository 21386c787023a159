Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Friend WithEvents avg_werte_on_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents quasipeak_werte_on_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Export_ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rms_werte_on_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Math_ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lösche_Zeit_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eigenschaften_Zeit_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Scan_Tabelle_Panel As System.Windows.Forms.Panel
    Friend WithEvents ComboBox_Filter As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_für_Bandbreite As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents scan_links_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents scan_rechts_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dBuV_SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dBuV_Settings_Zeitdaten_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents max_time_Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_dBuV_Zeit_max As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_dBuV_Zeit_min As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_dBuV_Zeit_Amplitue_min As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_dBuV_Zeit_Amplitue_max As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox_dBuV_Zeitdaten As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
End Class
