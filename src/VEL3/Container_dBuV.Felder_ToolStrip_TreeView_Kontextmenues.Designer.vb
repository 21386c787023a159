Partial Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents open_File_ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TreeView_dBuV As System.Windows.Forms.TreeView
    Friend WithEvents Zeitsignale_dBuV_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents öffne_Zeit_Daten_File_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Export_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents speicher_Zeit_Daten_nur_selektierte_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Speicher_Zeit_Daten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Speicher_Zeit_Daten_small_Format As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents schneide_Zeit_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rauschen_hinzufügen_Zeit_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents filter_Zeit_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents re_Sample_Zeit_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents erstelle_Zeit_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Simulations_Setting_dBuV_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents öffne_scan_Tabelle_ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents speicher_scan_Tabelle_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Ergebnisse_dBuV_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents öffner_Ergebniss_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents speicher_Ergebniss_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bearbeite_Ergebniss_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lösche_Ergebniss_Daten_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents peak_werte_on_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

End Class
