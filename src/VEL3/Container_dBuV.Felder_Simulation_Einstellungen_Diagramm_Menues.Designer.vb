Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Friend WithEvents Single_Shot_RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Single_Shot_RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents single_shot_ComboBox_Fenster As System.Windows.Forms.ComboBox
    Friend WithEvents dBuV_Einstellungen_Simulation_Panel As System.Windows.Forms.Panel
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents dBuV_Speicher_user_Limit_Max_info_Button As System.Windows.Forms.Button
    Friend WithEvents dBuV_Speicher_user_Limit_Max_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents dBuV_Speicher_user_Limit_Max_RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents dBuV_Speicher_Memory_Max_RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents dBuV_Speicher_Max_RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents dBuV_over_Lap_fast_Algo_RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents dBuV_no_over_Lap_fast_Algo_RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents dBuV_over_Sampling_fast_Algo_ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents dBuV_over_Sampling_slow_Algo_ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Container_dBuV_rechts_click_picture_Box_ZeitSignal_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents autoscale_x_y_ToolStripMenuItem_dBuV_Zeitsignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autoscale_x_ToolStripMenuItem_dBuV_Zeitsignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autoscale_y_ToolStripMenuItem_dBuV_Zeitsignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents marker_ToolStripMenuItem_dBuV_Zeitsignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents delete_all_marker_ToolStripMenuItem_dBuV_Zeitsignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Container_dBuV_rechts_click_picture_Box_Ergebnisse_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowDataPointsToolStripMenuItem_dBuV_Ergebnisse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents autoscale_x_y_ToolStripMenuItem_dBuV_Ergebnisse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autoscale_x_ToolStripMenuItem_dBuV_Ergebnisse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autoscale_y_ToolStripMenuItem_dBuV_Ergebnisse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents marker_ToolStripMenuItem_dBuV_Ergebnisse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents delete_all_marker_ToolStripMenuItem_dBuV_Ergebnisse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox_dBuV_Zeitdaten_Marker As System.Windows.Forms.PictureBox
End Class
