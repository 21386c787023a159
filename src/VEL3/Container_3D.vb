' Declares, in one part of a partial Windows Forms form, the controls the form holds and the state
' fields it keeps. No method or logic is in this part. Controls declared WithEvents can have their
' events bound through Handles clauses, but the two UserControl1 fields cannot, so their events
' need AddHandler.
Imports VEL3_decomp

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This field is declared without WithEvents, so no Handles clause can attach to this control's
    ''' events; a handler would have to be wired with AddHandler.
    ''' </summary>
    Friend UserControl12 As VEL3.UserControl1
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PictureBox_3D_Legende As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Anschlußdurchmesser As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TabControl_3D_Simulation_Start As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox_3D_min_Anzahl_für_Segmente_RLC As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_3D_min_Anzahl_für_Segmente_Quellen As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Container_3D_click_picture_Box_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowDataPointsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button_3D_exportFrequenzpunkte As System.Windows.Forms.Button
    Friend WithEvents EMCOSreimdatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like UserControl12, this field lacks WithEvents, so any event wiring for this control must
    ''' use AddHandler.
    ''' </summary>
    Friend UserControl11 As VEL3.UserControl1
    Friend WithEvents LTSpiceExporttxtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSTDesignStudioFromClipBoardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSTMicroWaveStudioFromClipBoardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox_3D_clipboard As System.Windows.Forms.PictureBox
    Friend WithEvents Container_3D_click_picture_Box_Legende_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox_NEC_Hat_Probleme_mit_UAC As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' At class level Dim declares a Private field, so the Dim fields here have the same access as
    ''' the ones marked Private.
    ''' </summary>
    Dim STRG_press_3D As Boolean
    Private Start_Load As Boolean
    Dim Left_mouse As Boolean
    Private Pos As Point
    Private pause As Boolean
    Private prozesse_gestartet As Integer
    Private Skalierung_Strom_3D As Boolean
    Dim Maus_Over_Farbe As Color
    Dim Knoten_Selektiert_Back_Farbe As Color
    Dim Knoten_Selektiert_Fore_Farbe As Color
    Dim Eltern_Knoten As String
    ''' <summary>
    ''' This is the only field with an initializer. The others begin at their type defaults: False,
    ''' zero, Nothing, Color.Empty or a Point at (0, 0).
    ''' </summary>
    Dim GND_Plane_Hash_Code As String = "0/0" ' freespace before any ground deletes nothing

    Dim welche_pictureBox_wurde_Angeklickt As String
    Dim Daten_Punkte_Spannung_Strom_Darstellen As Boolean
    Dim Daten_Punkte_Phase_Darstellen As Boolean
    ''' <summary>
    ''' The array stays Nothing until it is assigned, so reading its Length or indexing it before
    ''' then throws a NullReferenceException.
    ''' </summary>
    Dim Knoten_zum_Darstellen As TreeNode()
    ''' <summary>
    ''' One Dim declares both points, and each starts at (0, 0) until it is set.
    ''' </summary>
    Dim nStartPos, nDragPos As Point
    Dim Abbruch As Boolean
    Dim Fehler As Boolean

    Dim Fehler_Beschreibung As String

End Class
