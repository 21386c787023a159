Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Friend WithEvents Kaiser6_show_FFT_Winow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FlatTop_show_FFT_Winow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Blackman4_show_FFT_Winow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Blackman_show_FFT_Winow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Haming_show_FFT_Winow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Hanning_show_FFT_Winow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Welch_show_FFT_Winow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents show_FFT_Window_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents single_shot_start_Button4 As System.Windows.Forms.Button
    Friend WithEvents schneide_Zeit_Signal_Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents schneide_Zeit_Signal_outside_RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents schneide_Zeit_Signal_inside_RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents schneide_Zeit_Signal_ende_Zeit_TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents schneide_Zeit_Signal_start_Zeit_TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Beschneide_Zeit_Signal_Button1 As System.Windows.Forms.Button
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents inside_schneide_Zeit_Signal_start_Zeit_PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents outside_schneide_Zeit_Signal_start_Zeit_PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents rauschen_hinzu_Zeit_Signal_Panel5 As System.Windows.Forms.Panel
    Friend WithEvents filter_Zeit_Daten_Panel5 As System.Windows.Forms.Panel
    Friend WithEvents re_Sample_Zeit_Daten_Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_rauschen_davor As System.Windows.Forms.RadioButton
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents add_noise_Tend_TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents add_noise_Uoffset_TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents add_noise_Upeak_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_eigenschaften_Signal As System.Windows.Forms.GroupBox
    Friend WithEvents re_sample_Label_frequency_max As System.Windows.Forms.Label
    Friend WithEvents re_sample_Label_time_step_min As System.Windows.Forms.Label
    Friend WithEvents re_sample_Label3 As System.Windows.Forms.Label
    Friend WithEvents re_sample_Label5 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents re_sample_TextBox_eingabe_in_punkte As System.Windows.Forms.TextBox
    Friend WithEvents re_sample_Label4 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents re_sample_TextBox_eingabe_in_MHz As System.Windows.Forms.TextBox
    Friend WithEvents re_sample_RadioButton2 As System.Windows.Forms.RadioButton

End Class
