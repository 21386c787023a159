' Declares the Windows Forms controls of the Container_Modelle form as Friend WithEvents fields:
' panels, tab controls and tab pages, tool strips with buttons and separators, group boxes, text
' boxes, labels, picture boxes, check and radio buttons, combo boxes, list views, a context menu
' and a tooltip. After the controls come class-level fields that carry state from one event
' handler to the next: message texts and a symbol code, mouse-button and Ctrl-key flags, drag
' positions, selection colors, and several My_Modelle_Node references plus an array of them. The
' DesignerGenerated attribute marks the class for the Windows Forms designer, and the class
' inherits Form, so it is shown and disposed like any form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Container_Modelle
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly. WithEvents lets
    ''' methods attach to its events with Handles clauses, and assigning a new control to the field
    ''' moves those handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents Modelle_E_Motor_Panel As System.Windows.Forms.Panel
    Friend WithEvents TabControl_E_Motor_Kurven As System.Windows.Forms.TabControl
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip6 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Each device group has its own top-level Panel here, holding a TabControl and usually a
    ''' ToolStrip. Code that switches groups can therefore show or hide one Panel instead of
    ''' handling each control inside it.
    ''' </summary>
    Friend WithEvents Modelle_Controller_Panel As System.Windows.Forms.Panel
    Friend WithEvents TabControl_TransistorBipolar_Kurven As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton_Help_Controller As System.Windows.Forms.ToolStripButton
    Friend WithEvents Modelle_Dioden_Panel As System.Windows.Forms.Panel
    Friend WithEvents TabControl_Dioden_Kurven As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Unlike the numbered buttons around it, this ToolStripButton has a descriptive name, so
    ''' Handles clauses and lookups that use save_Diode must change if the field is renamed.
    ''' </summary>
    Friend WithEvents save_Diode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl_Induktivitaet_Kurven As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Wave_Form_Induktivitaet_L_von_Strom As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Spice_Model_Induktivitaet As System.Windows.Forms.TabPage
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Min and max bounds for the current and the inductance come from separate TextBox fields.
    ''' Their Text is always a String, so numeric use has to parse it, and empty or non-numeric text
    ''' makes Double.Parse throw.
    ''' </summary>
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom As System.Windows.Forms.PictureBox
    Friend WithEvents Modelle_Induktivitaet_L_von_Strom_PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each menu item of this context menu is its own field (the next five declarations), so
    ''' handlers can read or set Checked and Enabled on a single item directly without searching the
    ''' Items collection.
    ''' </summary>
    Friend WithEvents Container_Modelle_Strom_von_Zeit_rechts_click_picture_Box_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowDataPoints_Strom_von_Zeit_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autoscale_x_Strom_von_Zeit_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autoscale_y_Strom_von_Zeit_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Nachrichten_ListView_tmp As System.Windows.Forms.ListView
    Friend WithEvents Nachrichten_ListView_Modelle As System.Windows.Forms.ListView
    Friend WithEvents create_Spice_Modell_Button As System.Windows.Forms.Button
    ''' <summary>
    ''' A single ToolTip component can give hint texts to any number of controls through SetToolTip,
    ''' so this one field can serve the whole form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents preview_Frequency_Button As System.Windows.Forms.Button
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Log_reduziere_in_Punkten_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    ''' <summary>
    ''' The RadioButton and the two point-reduction TextBoxes are separate fields. Any code that
    ''' reads the reduction count must choose which TextBox to parse.
    ''' </summary>
    Friend WithEvents frequency_steps_Lin_Log_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Lin_reduziere_in_Punkten_TextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Besides the working panels there are five more Panels, each paired with its own PictureBox.
    ''' Showing one of these Panels and hiding the matching working Panel swaps the whole view for
    ''' that device group.
    ''' </summary>
    Friend WithEvents Modelle_E_Motor_Baustelle_Panel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Modelle_TransistorIGBT_Baustelle_Panel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Modelle_TransistorMOSFET_Baustelle_Panel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Modelle_TransistorBipolar_Baustelle_Panel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Modelle_Dioden_Baustelle_Panel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Label183 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox62 to TextBox72 and the labels that follow are known only by number, so code that
    ''' reads them has to use these exact field names. Renaming one in the designer breaks every
    ''' reference to it.
    ''' </summary>
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Dioden_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Diode_results As System.Windows.Forms.TextBox
    Friend WithEvents Label259 As System.Windows.Forms.Label
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_mosfet_bond_wire_S As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_mosfet_bond_wire_G As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_mosfet_bond_wire_D As System.Windows.Forms.TextBox
    Friend WithEvents Label_mosfet_bond_wire_S As System.Windows.Forms.Label
    Friend WithEvents induktor_ToolStripButton_open_z1p_File_Induktivitaet As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents TextBox_K_Faktor As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These two RadioButtons pick between two syntax variants. If they share a parent container
    ''' and keep the default AutoCheck, checking one clears the other, so code needs to test only
    ''' one of them.
    ''' </summary>
    Friend WithEvents RadioButton_Syntax_Spice3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Syntax_LTSpice As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents power_loss_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Kondensator_Panel As System.Windows.Forms.Panel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Modelle_Kondensator_CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Modelle_Kondensator_TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Kondensator_Pre_Fit_CheckBox1_neu As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Both an older button, Kondensator_Spice_Model_Erstellen_old, and a newer
    ''' Kondensator_Spice_Model_Erstellen are declared. Handlers tied to one through Handles do not
    ''' fire for the other.
    ''' </summary>
    Friend WithEvents Modelle_Kondensator_welche_Art_neu As System.Windows.Forms.ComboBox
    Friend WithEvents Kondensator_Spice_Model_Erstellen_old As System.Windows.Forms.Button
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Kondensator_Fit_CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Kondensator_Spice_Model_Erstellen As System.Windows.Forms.Button

    ''' <summary>
    ''' A Dim at class level in a class is Private. Both Strings start as Nothing: the &amp;
    ''' operator treats Nothing as an empty string, but calling a member such as .Length on it
    ''' throws.
    ''' </summary>
    Dim Nachricht_short_text_Modelle As String
    Dim Nachricht_full_text_Modelle As String
    ''' <summary>
    ''' Being an Integer, this starts at 0 until a value is assigned, so 0 cannot be told apart from
    ''' "not set".
    ''' </summary>
    Dim Nachricht_symbol_Modelle As Integer

    ''' <summary>
    ''' Starts as Nothing. A comparison with = "" is True for Nothing in Visual Basic, while
    ''' String.Equals with Nothing is not, so the way it is tested decides how the unset state is
    ''' treated.
    ''' </summary>
    Private Modelle_welche_Maus_Taste As String

    ''' <summary>
    ''' Color is a structure, so both fields start as Color.Empty, whose IsEmpty is True. Code can
    ''' test IsEmpty to see whether the colors have been stored yet.
    ''' </summary>
    Private Knoten_Selektiert_Back_Farbe As Color
    Private Knoten_Selektiert_Fore_Farbe As Color

    ''' <summary>
    ''' Point is a structure, so both fields start at (0, 0) and assignment copies the value.
    ''' Changing a Point read from one of them does not change the field. With a press at (10, 20)
    ''' stored here and a later drag at (15, 26), the difference is (5, 6).
    ''' </summary>
    Dim nStartPos As Point
    Dim nDragPos As Point

    ''' <summary>
    ''' Starts False. Because it is only a stored flag, it stays True after the key is released
    ''' unless a handler sets it back.
    ''' </summary>
    Dim STRG_press_Modelle As Boolean

    ''' <summary>
    ''' These node fields hold references, not copies: if two of them point at the same node, a
    ''' change made through one is seen through the other. They start as Nothing, and any member
    ''' access before assignment throws NullReferenceException.
    ''' </summary>
    Dim aktueller_Node_Kondensator As My_Modelle_Node
    Dim aktueller_Node_Induktivitaet As My_Modelle_Node
    Dim aktueller_Node_IBIS As My_Modelle_Node

    ''' <summary>
    ''' Starts False. Once set, it stays True until code resets it, so a later run that starts
    ''' without clearing it begins with the flag already raised.
    ''' </summary>
    Dim Kondensator_Fit_Solver_Fehler_wurde_ausgelöst As Boolean
    ''' <summary>
    ''' Keeping the last selected node apart from the current one lets code compare the two
    ''' references with Is, to tell a new selection from a repeated one.
    ''' </summary>
    Dim letzter_Node_der_selektiert_wurde As My_Modelle_Node
    Dim vorschau_letzter_Node_der_selektiert_wurde As My_Modelle_Node
    Dim aktueller_Node_nach_Maus_click_auf_TreeView As My_Modelle_Node

    ''' <summary>
    ''' Five separate node references of the same type, one for each mouse and selection step. Each
    ''' can point at a different node, or several at the same one. Comparing them with Is shows
    ''' whether the steps hit the same node.
    ''' </summary>
    Dim Modelle_Maus_Down As My_Modelle_Node
    Dim Modelle_Maus_Before_Select As My_Modelle_Node
    Dim Modelle_Maus_After_Select As My_Modelle_Node
    Dim Modelle_Maus_Maus_Click As My_Modelle_Node
    Dim Modelle_Maus_Maus_up As My_Modelle_Node

    Private PIN_DESCRIPTION_HEADER As String     'pin description

    ''' <summary>
    ''' A single node reference that starts as Nothing. Testing it with Is Nothing tells whether
    ''' anything has been stored in it.
    ''' </summary>
    Private Knoten_ID_Nummer_gefunden As My_Modelle_Node

    ''' <summary>
    ''' The array starts as Nothing, not as an empty array. Length on it throws
    ''' NullReferenceException and UBound throws ArgumentNullException, while ReDim Preserve on
    ''' Nothing just creates a new array. Arrays are reference types, so assigning this field to
    ''' another variable shares the same elements.
    ''' </summary>
    Private Knoten_MultiSelect_Array() As My_Modelle_Node

End Class
