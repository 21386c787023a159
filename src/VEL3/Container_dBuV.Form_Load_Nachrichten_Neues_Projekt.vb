Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

#Region "Declarationen"
    Dim Knoten_Selektiert_Fore_Farbe_dBuV As Drawing.Color  ' Forece die Farbe des TextBox_Zeit_Knoten_Name ist weiss .. Wenn kein Knoten oder die Summen Node,  des TextBox_Zeit_Knoten_Name ist schwarz.... So wird der Text weiß des TextBox_Zeit_Knoten_Name ist invisible  ,,,die Summen Node,  des TextBox_Zeit_Knoten_Name ist schwarz.... So wird der Text schwarz des TextBox_Zeit_Knoten_Name ist invisible

    Private aktuell_row_new As Integer
    Private aktuell_col_new As Integer

    ''' <summary>
    ''' Captured once during Load.
    ''' </summary>
    Dim grund_daten_hoehe As Integer    ' variable bleibt stehnen 
    Dim grund_daten_breite As Integer

    Dim dBuV_Ergebnisse_Zomm_space As Boolean

    Dim Letzter_Pfad As String

#End Region

#Region "Container_dBuV_Load"
    Private Sub Container_dBuV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Empty until a path is chosen.
        Letzter_Pfad = ""

        aktuell_col_new = 99
        aktuell_row_new = 99

        ' A control with Visible False cannot take focus. Moving the button to Left 2000 keeps it
        ' visible and focusable, but outside the shown area.
        start_stop_dummy_Button.Left = 2000    ' dieser Button ist nur um einen focus.setfocus  auslösen

        ' Set to a fixed 4,000,000 on every load.
        max_Sample_points_abhänging_vonVersion_x86_oder_64 = 4000000

        ' beim Start des Programms sind keine Me.tabpageresultlAY ,tab CFG, contain CFG  oder Tab Zeitdaten ausgewählt. Dah die TabPage... Ergebniss muss erst vollkommen neu nach den last settings assembliert werden, da sonst die Umrechnung der PixelPunkte in Dbwerte nich stimmen. diese werden erst beim Wechsel der Tabsjemals gemacht.
        erster_Klick_auf_TabPage_Ergebnisse = False     ' das erste mal muss immer Mann die Cfg Daten laden. Wenn ein Bild gemacht wird, dann wird die richtige pt_Ergebnisse_in_dBUV_Umgewertet()) haben ist einstellung in ini file die richtigen Settings werden übernommen.

        Lade_ini_File_dBuV_time_Parameter_Color()
        '' Limit Parameter
        Lade_ini_File_dBuV_Limit_Parameter_Color()
        Lade_ini_File_dBuV_Ergebnisse_Parameter_Color()

        ' Bandwidths must be loaded before they are copied into the selection list.
        Lade_ini_File_dBuV_Bandbreiten()

        Übertage_Bandbreiten_von_TextBox_in_die_Auswahlliste()

        Lade_ini_File_dBuV_settings()

        '' Knoten Selektiert Eigenschaften
        Knoten_Selektiert_Back_Farbe_dBuV = Color.FromArgb(51, 153, 255)
        ' The selected node shows white text on the blue selection background.
        Knoten_Selektiert_Fore_Farbe_dBuV = Color.White

        '' Das Frmmain Objekt Container_dBuV initialisieren       , 
        StartPosition = FormStartPosition.Manual
        ' Borderless with manual placement, so the Left/Top of 0, 0 below fix the window at the
        ' top-left.
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None

        '' Das Frmmain Objekt  Container_dBuV an die Top-Left Position setzten
        Left = 0
        Top = 0


        ' Only Peak results are shown at start; Avg, quasi-peak and RMS are off.
        Sollen_die_Peak_Ergebnisse_Angezeigt_werden = True

        Sollen_die_Avg_Ergebnisse_Angezeigt_werden = False
        Sollen_die_quasipeak_Ergebnisse_Angezeigt_werden = False
        Sollen_die_rms_Ergebnisse_Angezeigt_werden = False

        '''''''''''''''''''''''''''''' PictureBox_dBuV_Zeitdaten_Legende '''''''''''''''''''''''''''''''''''''
        'Den advenced mouse cursor drehbar machen oben rechts als Kreuz 
        PictureBox_dBuV_Zeitdaten_Legende.Cursor = System.Windows.Forms.Cursors.SizeAll
        PictureBox_dBuV_Zeitdaten_Legende.BackColor = Color.White
        PictureBox_dBuV_Zeitdaten_Legende.BorderStyle = BorderStyle.FixedSingle


        '''''''''''''''''''' PictureBox Fenster Marker Legende  ''''''''''''''''''''''''''''''''''''''''''
        PictureBox_dBuV_Zeitdaten_Marker.Cursor = System.Windows.Forms.Cursors.SizeAll
        PictureBox_dBuV_Zeitdaten_Marker.BackColor = Color.White
        PictureBox_dBuV_Zeitdaten_Marker.BorderStyle = BorderStyle.FixedSingle

        ' Each marker array is given one element, so index 0 exists before any marker is set.
        ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0)
        ' The (1, 0, 0) bounds give 2 x 1 x 1 = 2 doubles: first index 0 holds x, 1 holds y.
        ReDim pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)
        pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0.0# '' x - Wert!!!!
        pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0.0#  '' y - Wert!!!!

        pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) = New Point(0, 0)      '' x-Wert Marker P2!!!!


        '''''''''''''''''''''''''''''' PictureBox_dBuV_Ergebnisse_Legende '''''''''''''''''''''''''''''''''''''
        'Den advenced mouse cursor drehbar machen oben rechts als Kreuz 
        PictureBox_dBuV_Ergebnisse_Legende.Cursor = System.Windows.Forms.Cursors.SizeAll
        PictureBox_dBuV_Ergebnisse_Legende.BackColor = Color.White
        PictureBox_dBuV_Ergebnisse_Legende.BorderStyle = BorderStyle.FixedSingle

        '''''''''''''''''''' PictureBox Fenster Marker Legende  ''''''''''''''''''''''''''''''''''''''''''
        PictureBox_dBuV_Ergebnisse_Marker.Cursor = System.Windows.Forms.Cursors.SizeAll
        PictureBox_dBuV_Ergebnisse_Marker.BackColor = Color.White
        PictureBox_dBuV_Ergebnisse_Marker.BorderStyle = BorderStyle.FixedSingle

        ReDim pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0)
        ReDim pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)
        pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0.0#     ' x - Wert!!!!
        pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0.0#     'y - Wert!!!!

        pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0) = New Point(0, 0)                 '' x-Wert P2 Marker!!!!


        ' The TabControl sits below ToolStrip2. Example: Panel3 800 x 600 gives 797 x 560.
        TreeView_dBuV.Dock = DockStyle.Fill
        TabControl1.Left = 0
        TabControl1.Top = ToolStrip2.Height
        TabControl1.Width = Panel3.Width - 3
        TabControl1.Height = Panel3.Height - 40


        Treeview_dBuV_zurücksetzen()


        dBuV_Ergebnisse_Zomm_space = False


        '''''''''''''''''' Damping '''''''''''''''''''''''''''
        '  Scan_Tabelle_Panel
        Scan_Tabelle_Panel.Dock = DockStyle.Fill
        ' The base size is read once, after Dock is set to Fill, and is not updated here.
        grund_daten_hoehe = Scan_Tabelle_Panel.Height   ' variable bleibt stehnen 
        grund_daten_breite = Scan_Tabelle_Panel.Width

        ' The scan table must be built before the arrows are placed, because their Left is
        ' computed from DataGridView1.Width and Left.
        erstelle_Scan_Tabelle()

        '' Pijlrechts 
        scan_rechts_PictureBox.Left = DataGridView1.Width - DataGridView1.Left + Scan_Tabelle_Panel.Left + 48
        scan_rechts_PictureBox.Top = 55
        ' Only the last assignment counts, so the right arrow ends hidden.
        scan_rechts_PictureBox.Visible = True
        scan_rechts_PictureBox.Visible = False

        'pijlLinks
        scan_links_PictureBox.Left = DataGridView1.Width - DataGridView1.Left + 20
        scan_links_PictureBox.Top = 55
        scan_links_PictureBox.Visible = False

        ' Color der DataGridview1 einstellen
        BackColor = Color.White
        ' Must follow the form BackColor assignment, because the grid copies it.
        DataGridView1.BackgroundColor = BackColor
        '''''''''''''''''' Zomm_space '''''''''''''''''''''''''''

        PictureBox_dBuV_Zeitdaten_Legende.Left = dBuV_Settings_Zeitdaten_GroupBox.Left - 200
        PictureBox_dBuV_Zeitdaten_Legende.Top = 40
        PictureBox_dBuV_Zeitdaten_Legende.Visible = False

        ' Legends and markers start hidden, 200 pixels left of their settings group box. The
        ' legend is at Top 40 and the marker at Top 200.
        PictureBox_dBuV_Zeitdaten_Marker.Left = dBuV_Settings_Zeitdaten_GroupBox.Left - 200
        PictureBox_dBuV_Zeitdaten_Marker.Top = 200
        PictureBox_dBuV_Zeitdaten_Marker.Visible = False


        PictureBox_dBuV_Ergebnisse_Legende.Left = dBuV_Settings_Ergebnisse_GroupBox.Left - 200
        PictureBox_dBuV_Ergebnisse_Legende.Top = 40
        PictureBox_dBuV_Ergebnisse_Legende.Visible = False

        PictureBox_dBuV_Ergebnisse_Marker.Left = dBuV_Settings_Ergebnisse_GroupBox.Left - 200
        PictureBox_dBuV_Ergebnisse_Marker.Top = 200
        PictureBox_dBuV_Ergebnisse_Marker.Visible = False

        ' Icons are picked by index from Hauptfenster.Basic_ImageList: 0 open, 1 save, 3 new.
        ' Changing that list's order changes these buttons.
        open_File_ToolStripButton1.Image = Hauptfenster.Basic_ImageList.Images(0)
        open_File_ToolStripButton1.ToolTipText = "öffne Projekt Daten ........"
        speicher_File_ToolStripButton1.Image = Hauptfenster.Basic_ImageList.Images(1)
        speicher_File_ToolStripButton1.ToolTipText = "speicher Projekt Daten ........"

        new_ToolStripButton1.Image = Hauptfenster.Basic_ImageList.Images(3)
        new_ToolStripButton1.ToolTipText = "neues Projekt, lösche alle Daten"

        ' Uses the same image as the open-project button.
        open_Transducer_file_PictureBox.Image = Hauptfenster.Basic_ImageList.Images(0)
        open_Transducer_file_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage

        '' Das umsetzen sämtliche Legenden  und Markers auf den von den user gewählten Fenstern
        TabPage2.SuspendLayout()

        ' Runs after the ini settings are loaded and between SuspendLayout and ResumeLayout. The
        ' results windows are arranged first so drawing uses the final positions.
        dBuV_Ergebnisse_Fenster_Anordnen()

        ' Hier werden die Trace_Knoten zugehörigen limitpt und cfgpt Arrays bereits übergeben
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)


        '' Das umsetzen sämtliche Legenden  und Markers auf den von den user gewählten Things
        TabPage2.ResumeLayout()
        '************************************
        ' background color panels setting
        '************************************
        dBuV_Einstellungen_Simulation_Panel.BackColor = Color.White

        Knoten_Eigenschaften_Panel_Ergebnisse.BackColor = Color.White
        Scan_Tabelle_Panel.BackColor = Color.White
        Transducer_Panel.BackColor = Color.White
        Knoten_Eigenschaften_Panel_Grenzwerte.BackColor = Color.White
        Single_Shot_Panel.BackColor = Color.White
        Knoten_Eigenschaften_Panel_Zeit.BackColor = Color.White

        Knoten_Eigenschaften_Daten_Panel_Zeit.BackColor = Color.White
        schneide_Zeit_Signal_Panel5.BackColor = Color.White
        repeat_Zeit_Signal_Panel5.BackColor = Color.White
        Single_Shot_Panel.BackColor = Color.White
        rauschen_hinzu_Zeit_Signal_Panel5.BackColor = Color.White

        schneide_Zeit_Signal_Panel5.BackColor = Color.White
        repeat_Zeit_Signal_Panel5.BackColor = Color.White
        Scan_Tabelle_Panel.BackColor = Color.White
        Knoten_Eigenschaften_Panel_Ergebnisse.BackColor = Color.White
        Knoten_Eigenschaften_Panel_Grenzwerte.BackColor = Color.White
        Knoten_Eigenschaften_Panel_Zeit.BackColor = Color.White

        dBuV_Einstellungen_Simulation_Panel.BackColor = Color.White
        Transducer_Panel.BackColor = Color.White
        Scan_Tabelle_Panel.BackColor = Color.White

        re_Sample_Zeit_Daten_Panel5.BackColor = Color.White
        filter_Zeit_Daten_Panel5.BackColor = Color.White
        Reduziere_Daren_Ergebniss_Panel.BackColor = Color.White

        '' progrmm modus auf der Tabcontrol2 ist einben ein ganz neuer ablauf auf Tabcontrol1

        f_Source_for_AC_simulation.BackColor = Color.White
        f_Source_for_TD_simulation.BackColor = Color.White
        Berechne_Damping_Panel.BackColor = Color.White
        ' Placed at the FFT group's Top and a fixed Left of 650, independent of form size.
        more_user_settings_GroupBox.Top = setting_for_FFT_GroupBox.Top  ' positioniere die more_user_settings_GroupBox während der App start auf den richtigen Platz
        more_user_settings_GroupBox.Left = 650  ' positioniere die more_user_settings_GroupBox während der App start auf den richtigen Platz
        show_FFT_Windows_Panel.BackColor = Color.White

        Übertage_Bandbreiten_von_TextBox_in_die_Auswahlliste()

        ' Nachrichten Fenster 
        Nachrichten_Panel.Top = 20      ' Das ist auch die Grösse der Übergang space über der Nachrichten Panel
        ' With AutoSize on, a ToolStrip sizes itself, so the fixed height of 16 only holds when
        ' AutoSize is off.
        Nachrichten_ToolStrip.AutoSize = False
        Nachrichten_ToolStrip.Height = 16
        Nachrichten_Panel.BackColor = Color.White
        Nachrichten_Panel.BorderStyle = BorderStyle.FixedSingle
        Nachrichten_ListView_dBuV.BorderStyle = BorderStyle.None

        Nachrichten_Panel_links.BackColor = Color.White
        Nachrichten_Panel_links.BorderStyle = BorderStyle.FixedSingle
        ' Columns are added rather than replaced, so a second call would append another status and
        ' message column pair. This also reads Nachrichten_Panel.Top and Height, so it must run
        ' after those are set.
        Nachrichten_Fenster_Config()

        ' Die Focus aufs Container_dBuV mache. so wird  das lost_focus sub der des Textbox_Name ausgelöst, hernach das focus event vom kniten in der treeview mehr info uner eingehende erklärungen beim ersten sub in diesem module

        TabControl1.Focus()
    End Sub
#End Region

#Region "Nachrichten_Fenster config dBuV"
    Sub Nachrichten_Fenster_Config()
        Dim stauts_col_width As Integer = 40        ' die breite von die status columne

        Nachrichten_ListView_dBuV.View = View.Details
        Nachrichten_ListView_dBuV.Width = 450

        Nachrichten_ListView_dBuV.Columns.Add("status", stauts_col_width, HorizontalAlignment.Center)
        ' The message column takes the rest of the list width. Example: 450 - 40 - 8 = 402 pixels.
        Nachrichten_ListView_dBuV.Columns.Add("message", Nachrichten_ListView_dBuV.Width - stauts_col_width - 8, HorizontalAlignment.Left)

        Nachrichten_ListView_dBuV.AllowColumnReorder = False
        ' With reordering disabled and DisplayIndex 0, the status column always stays first.
        Nachrichten_ListView_dBuV.Columns(0).DisplayIndex = 0   ' die status columne soll als erste column stehnen bleiben
        Nachrichten_ListView_dBuV.SmallImageList = Hauptfenster.ImageList_Nachrichten


        Nachrichten_ListView_dBuV.Scrollable = True

        Nachrichten_Panel_links.Left = 0
        Nachrichten_Panel_links.Top = Nachrichten_Panel.Top
        Nachrichten_Panel_links.Height = Nachrichten_Panel.Height
        ' The left panel fills the space left in Panel4. Example: Panel4 1000 wide,
        ' Nachrichten_Panel 460 gives 1000 - 460 - 5 = 535.
        Nachrichten_Panel_links.Width = Panel4.Width - Nachrichten_Panel.Width - 5

    End Sub
#End Region

#Region "lösche_Zeit_Daten_ToolStripMenuItem_Click"
    Private Sub lösche_Zeit_Daten_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lösche_Zeit_Daten_ToolStripMenuItem.Click

        Dim node_zum_Löschen() As TreeNode

        ReDim node_zum_Löschen(0)

Loschanfang0:
        ' Removing a node inside For Each changes the collection being enumerated, so the loop
        ' restarts from the top after every removal. It ends only when a full pass finds no marked
        ' node. Only direct children of Nodes(0) are checked, and Nodes(0) must exist or this line
        ' throws.
        For Each nodeLösch As TreeNode In TreeView_dBuV.Nodes(0).Nodes
            ' A node counts as selected when its BackColor equals
            ' Knoten_Selektiert_Back_Farbe_dBuV exactly; TreeView.SelectedNode is not used. Any
            ' code that marks nodes must use this same colour, or they will not be deleted.
            If nodeLösch.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then

                nodeLösch.Remove()
                GoTo Loschanfang0

            End If
        Next

        '' mann muss immer kontr. falls einzig einige einträge übrig bleiben
        If TreeView_dBuV.Nodes(0).Nodes.Count >= 1 Then

            For Each nodeLösch As TreeNode In TreeView_dBuV.Nodes(0).Nodes

                ' Resets every remaining node to the unselected colours before one node is marked.
                nodeLösch.BackColor = Color.White
                nodeLösch.ForeColor = Color.Black
            Next
            TreeView_dBuV.Nodes(0).LastNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV            '' Hintergrundfarbe des selektierten Knoten umsetzt
            TreeView_dBuV.Nodes(0).LastNode.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV            '' Schrift-Farbe des selektierten Knoten umsetzt             ----> Fore_Farbe = Color.White
        End If
        ' The name passed on comes from aktueller_Node, which this method does not change. It
        ' stays empty when aktueller_Node is Nothing.
        Dim letzter_ausgewählter_TreeNode_Text As String = ""
        If Not IsNothing(aktueller_Node) Then
            letzter_ausgewählter_TreeNode_Text = aktueller_Node.Text
        End If
        ''''''''''''''''''''''' Graphisches Darstellungssub der selectierten Zeitdaten of PictureBox_dBuV_Zeitdaten ''''''
        alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, letzter_ausgewählter_TreeNode_Text)
    End Sub
#End Region

#Region "TabControl1_SelectedIndexChanged"
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Results are rearranged and redrawn only on the first tab change after Load sets the flag
        ' to False. Because the flag is set True below on every change, later tab changes skip the
        ' redraw until other code resets it.
        If erster_Klick_auf_TabPage_Ergebnisse = False Then

            dBuV_Ergebnisse_Fenster_Anordnen()
            ' Hier werden alle im TreView_dBuV selektierte Nodes ber+cksichtigt
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

        End If
        erster_Klick_auf_TabPage_Ergebnisse = True     ' das erste mal muss immer Mann die Cfg Daten laden. Wenn ein Bild gemacht wird, dann wird die richtige pt_Ergebnisse_in_dBUV_Umgewertet()) haben ist einstellung in ini file die richtigen Settings werden übernommen.

    End Sub
#End Region

#Region "new_ToolStripButton1_Click"
    Private Sub new_ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles new_ToolStripButton1.Click
        ' The tree is reset first, so the results and time-signal redraws that follow work on the
        ' emptied tree.
        Treeview_dBuV_zurücksetzen()

        '''''' hier mus das Ergebnissfenster gelöscht werden........ Ausser mann hat im ini file einkom
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

        Dim letzter_ausgewählter_TreeNode_Text As String = ""
        ' When aktueller_Node is Nothing, an empty name is passed.
        If Not IsNothing(aktueller_Node) Then
            letzter_ausgewählter_TreeNode_Text = aktueller_Node.Text
        End If
        ''''''''''''''''''''''' Graphisches Darstellungssub der selectierten Zeitdaten of PictureBox_dBuV_Zeitdaten ''''''
        alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, letzter_ausgewählter_TreeNode_Text)
    End Sub
#End Region

End Class
