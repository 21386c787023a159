' Handles clicks on capacitor nodes of the model tree, lays out and resets the message pane, and
' computes analytical ferrite-ring impedance curves that are stored as child tree nodes. A click
' goes through Kondensator_Menue_Aufbauen, which uses the node depth and the mouse button to
' choose the context-menu items, highlight the node, fill the properties panel and redraw through
' Darstellung_der_kondensatordaten. It shares form fields such as
' aktueller_Node_nach_Maus_click_auf_TreeView and zeichne_alle_Unterknoten_bei_einem_Kondensator.
' The two impedance wrappers read core geometry from a level-1 node and take frequency and data
' arrays from its first child; an algorithm routine fills result arrays and min/max ranges ByRef,
' and the wrapper then adds or refreshes one child node per algorithm name. The message list must
' be cleared before its columns are configured again, because configuring appends columns.
Imports VEL3.Modul_Modelle_DB
Imports VEL3.Cls_SQLiteHelper
Imports VEL3.Modul_Calc_Daten
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ' Alle mit Kondensation verbundenen variablen !



    Sub Kondensator_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Decides what a click on a capacitor tree node shows. The capacitor panel always fills
        ' the area and the old Kondensator_Panel is hidden; then the root node, a level-1 node and
        ' a level-2 node each get their own menu items and drawing. Nodes at level 3 or deeper get
        ' only this common setup and the reset menu.
        Kondensator_Panel.Visible = False
        ' Kept in a shared form field so later handlers know which capacitor node was clicked. The
        ' branches below read n for its depth but highlight and clear through
        ' aktueller_Node_nach_Maus_click_auf_TreeView, so that field must already hold the same
        ' clicked node.
        aktueller_Node_Kondensator = n
        Modelle_Kondensator_Panel.Dock = DockStyle.Fill
        Modelle_Kondensator_Panel.Visible = True
        Modelle_Kondensator_Panel.BringToFront()
        ' The strip is hidden before its items change; Show reopens it only on the right-click
        ' paths.
        Kondensator_Modelle_ContextMenuStrip1.Visible = False
        ' All nine items are reset here, so each branch below shows only what it sets. The level 1
        ' and 2 branches need at least nine menu items.
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(0).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(1).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(2).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(3).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(4).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(5).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(6).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(7).Visible = False
        Kondensator_Modelle_ContextMenuStrip1.Items.Item(8).Visible = False

        If IsNothing(n.Parent) = True Then
            ' The button arrives as Object and is compared late-bound with MouseButtons.Right.
            ' Every other value, including the middle button, takes the left-click path.
            If Maustaste_links_oder_Rechts = MouseButtons.Right Then ' Rechte Maustaste
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(0).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(1).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(2).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(3).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(4).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(5).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(6).Visible = False
                ' The root gets only items 0 and 1; items 2 to 8 stay hidden from the reset above.
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(0).Visible = True 'Delete_Dataset
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(1).Visible = True
                Kondensator_Modelle_ContextMenuStrip1.Show(Me.TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
                Kondensator_Modelle_ContextMenuStrip1.Show(Me.TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
                ' The drawing flag is not set on this path, so the plot uses whatever value the
                ' last level-1 or level-2 click left in
                ' zeichne_alle_Unterknoten_bei_einem_Kondensator.
                Darstellung_der_kondensatordaten(Me.Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            Else ' Linke Maust
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(4).Visible = False
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                If IsNothing(aktueller_Node_Kondensator) = False Then
                    Darstellung_der_kondensatordaten(Me.Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
                End If
            End If
            Exit Sub
        End If ' n.Parent = Nothing

        ' Level 1 is a capacitor node whose children carry the data curves. A right click offers
        ' only item 8; a left click selects the capacitor itself and draws with the flag set to
        ' True.
        If n.Level = 1 Then ' hier handelt es sich um abgewählten Knoten bei "Modell_Quelle" oder "Modell_Daten" bei einem Kondensator
            Loesche_im_Treeview_Modelle_alle_Haupt_Nodes()
            ' Hidden for both buttons; only a level-2 left click without Ctrl shows it again.
            Modell_Knoten_Eigenschaften_Panel.Visible = False
            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(0).Visible = False 'Delete_Kondensator
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(1).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(2).Visible = False 'import_MODFILE_to_model2
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(3).Visible = False ' import_MODFILE_Filename_PAC_to_model
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(4).Visible = False ' del_all_Datasets (Andere Daten)
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(5).Visible = False ' del_all_Datasets (Andere Daten)
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(6).Visible = False ' Menue Punkt Modell Lese aus VEL-DB 
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(7).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(8).Visible = False ' Modell Kondensator auf zwei Pinverriegeln
                ' Item 8 is the only entry offered for a right click on a capacitor node.
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(8).Visible = True ' Modell Kondensator auf zwei Pinverriegeln
                Kondensator_Modelle_ContextMenuStrip1.Show(Me.TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
            Else ' hier Linke Maus 
                Loesche_im_Treeview_Modelle_alle_Haupt_Nodes()
                ' For a level-1 node the parent is the root, so the selection clearing starts from
                ' the root.
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent)
                Me.Modelle_Kondensator_Panel.Dock = DockStyle.Fill
                Me.Modelle_Kondensator_Panel.Visible = True
                Me.Modelle_Kondensator_Panel.BringToFront()
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                ' Set to True here and to False on a level-2 left click. The value is passed to
                ' Darstellung_der_kondensatordaten and stays in the field for later root clicks.
                zeichne_alle_Unterknoten_bei_einem_Kondensator = True
                Darstellung_der_kondensatordaten(Me.Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If
        End If ' n.level = 1

        ' Level 2 is a data node under a capacitor; Parent.Parent of such a node is the root,
        ' where the selection clearing starts.
        If n.Level = 2 Then  ' hier wurde Modell -Quelle-(Orginal Daten) oder -einer von den weiteren Daten wegeklict !!!

            Loesche_im_Treeview_Modelle_alle_Haupt_Nodes() ' siehe Modul_Modelle_Treeview_Funktion
            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe

                ' mit Call TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)
                ' muss vorher der Kondensator selber also Node(Level-1) selectiert werden, damit bei Right Click der Kondensator mit abgewählt wird !
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(0).Visible = False 'Delete_Kondensator
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(1).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(2).Visible = False 'import_MODFILE_to_model2
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(3).Visible = False ' import_MODFILE_Filename_PAC_to_model
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(4).Visible = False ' del_all_Datasets (Andere Daten)
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(5).Visible = False ' del_all_Datasets (Andere Daten)
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(6).Visible = False ' Lade Modell aus VEL-DB 
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(7).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items.Item(8).Visible = False ' Modell Kondensator auf zwei Pin verriegeln
                ' Exact, case-sensitive text match: only a node whose text is spelled "orginal
                ' Daten" gets item 4, and every other data node gets items 6, 7 and 8 instead.
                If aktueller_Node_nach_Maus_click_auf_TreeView.Text = "orginal Daten" Then
                    Kondensator_Modelle_ContextMenuStrip1.Items.Item(4).Visible = True
                Else
                    ' dieser Block nur wenn anderer Daten als "orginal Daten" 
                    Kondensator_Modelle_ContextMenuStrip1.Items.Item(6).Visible = True
                    Kondensator_Modelle_ContextMenuStrip1.Items.Item(7).Visible = True
                    Kondensator_Modelle_ContextMenuStrip1.Items.Item(8).Visible = True
                End If
                Kondensator_Modelle_ContextMenuStrip1.Show(Me.TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
            Else 'Maustaste_links_oder_Rechts = MouseButtons.Right then
                ' With Ctrl held, the selection clearing and the properties-panel refresh are
                ' skipped. Earlier highlighted data nodes keep their colours, and the newly
                ' clicked node is highlighted beside them below.
                If STRG_press_Modelle = False Then 'ohne STRG (normales) Daten zeichen bei linke Maus
                    TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)
                    Me.Modelle_Kondensator_Panel.Dock = DockStyle.Fill
                    Me.Modelle_Kondensator_Panel.Visible = True
                    Me.Modelle_Kondensator_Panel.BringToFront()
                    aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                    aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                    ' The label names the parent capacitor, not the data node, since the parent of
                    ' a level-2 node is the capacitor.
                    Lbl_Ausgewaehlter_Knoten.Text = "Eigenschaften für :  " & aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Text
                    ' The line colour is stored as a Win32 COLORREF integer, hence FromWin32
                    ' rather than FromArgb.
                    Panel_Linien_Farbe.BackColor = ColorTranslator.FromWin32(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Farbe)
                    ' Stored thickness and style are used directly as combo-box indexes. They must
                    ' lie between 0 and the item count minus one, or the assignment throws
                    ' ArgumentOutOfRangeException.
                    CbBox_Linien_Staerke.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Dicke
                    CbBox_Linien_Art.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Art
                    Modelle_Kondensator_TextBox8.Text = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_Fitting_String_Kondensator
                    Modell_Knoten_Eigenschaften_Panel.Visible = True
                End If ' STRG_press = false
                ' Only the second tab is switched back to the first; any other tab selection is
                ' left as it is.
                If Me.TabControl_Kondensator_Kurven.SelectedIndex = 1 Then
                    Me.TabControl_Kondensator_Kurven.SelectedIndex = 0
                End If
                ' False on a level-2 click, as opposed to True on a level-1 click; this value goes
                ' into the drawing call below.
                zeichne_alle_Unterknoten_bei_einem_Kondensator = False
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                Darstellung_der_kondensatordaten(Me.Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If ' Maustaste_links_oder_Recht = MouseButtons.Right 
        End If ' n.level = 2
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        delete_Modelle_Nachrichtenfenster()
    End Sub

    Private Sub Panel4_Resize(sender As Object, e As EventArgs) Handles Panel4.Resize
        ' Resize events while Modelle_Form_Load is True are ignored; after loading, every resize
        ' recomputes the message-pane split.
        If Modelle_Form_Load = False Then
            Nachrichten_Fenster_Config()
        End If

    End Sub

    Sub Nachrichten_Fenster_Config()
        Nachrichten_Panel_Modelle_rechts.Dock = DockStyle.Right
        ' The right pane keeps a fixed 500-pixel width and the left pane takes the rest of Panel4
        ' minus a 10-pixel gap. For Panel4 1200 wide, the left pane gets 1200 - 500 - 10 = 690.
        Nachrichten_Panel_Modelle_rechts.Width = 500
        Nachrichten_Panel_Modelle_links.Dock = DockStyle.Left
        Nachrichten_Panel_Modelle_links.Left = 0
        Nachrichten_Panel_Modelle_links.Top = 0
        Nachrichten_Panel_Modelle_links.Width = Panel4.Width - Nachrichten_Panel_Modelle_rechts.Width - 10
        Nachrichten_Panel_Modelle_links.Height = Panel4.Height
    End Sub

    Sub delete_Modelle_Nachrichtenfenster()
        ' ListView.Clear removes the columns as well as the items, which is why the columns are
        ' added again right after.
        Nachrichten_ListView_Modelle.Clear()
        Konfig_Modelle_Nachrichten_ListView()


    End Sub

    ''' <summary>
    ''' Appends two columns each time it runs, so it belongs after a Clear or on a list without
    ''' columns; two calls in a row would leave four columns.
    ''' </summary>
    Sub Konfig_Modelle_Nachrichten_ListView()
        Dim Breite_Momente_Spalte As Integer = 40
        Nachrichten_ListView_Modelle.View = View.Details
        Nachrichten_ListView_Modelle.Width = Nachrichten_Panel_Modelle_rechts.Width
        Nachrichten_ListView_Modelle.Columns.Add("status", Breite_Momente_Spalte, HorizontalAlignment.Center)
        ' The message column fills what the 40-pixel status column leaves, less 8 pixels. With the
        ' list 500 wide, as Nachrichten_Fenster_Config sets its panel, it gets 500 - 40 - 8 = 452.
        Nachrichten_ListView_Modelle.Columns.Add("message", Nachrichten_ListView_Modelle.Width - Breite_Momente_Spalte - 8, HorizontalAlignment.Left)
        Nachrichten_ListView_Modelle.AllowColumnReorder = False
        Nachrichten_ListView_Modelle.Columns.Item(0).DisplayIndex = 0
        ' Status icons come from the main window's image list, so the image indexes of the list
        ' items refer to that list.
        Nachrichten_ListView_Modelle.SmallImageList = Hauptfenster.ImageList_Nachrichten
        Nachrichten_ListView_Modelle.Scrollable = True

    End Sub

    ''' <summary>
    ''' Computes the Stadler impedance curve for a level-1 node and stores it in a child whose
    ''' Info_welcher_Algo is "Stadler". The child is created on the first run, and its data are
    ''' overwritten on later runs.
    ''' </summary>
    Sub Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_und_bei_bedarf_einen_Daten_Knoten(ByVal Knoten_Level_1 As My_Modelle_Node)
        Dim x_data_Node() As Decimal
        Dim y_data_Node_MAG_LIN() As Decimal = Nothing
        Dim y_data_Node_MAG_LOG() As Decimal = Nothing
        Dim y_data_Node_Phase() As Decimal = Nothing
        Dim y_data_Node_RE() As Decimal = Nothing
        Dim y_data_Node_IM() As Decimal = Nothing

        Dim Radius_aussen, Radius_innen, Laenge As Double
        Dim Anzahl_Wicklungen As Integer
        ' Geometry and turn count are read from the level-1 node. The node keeps the unscaled
        ' values, and those unscaled values are what get copied into the result node.
        Radius_aussen = Knoten_Level_1.Modell_Kern_Radius_aussen
        Radius_innen = Knoten_Level_1.Modell_Kern_Radius_innen
        Laenge = Knoten_Level_1.Modell_Kern_Laenge
        Anzahl_Wicklungen = Knoten_Level_1.Modell_Kern_Wire_Anzahl
        Dim max_y_value_DB_MAG_LOG As Decimal = -1000000000000000D
        Dim max_y_value_Deg_Phase As Decimal = -1000000000000000D
        Dim max_y_value_RE As Decimal = -1000000000000000D
        Dim max_y_value_IM As Decimal = -1000000000000000D
        Dim max_y_value_MAG_LIN As Decimal = -1000000000000000D

        Dim min_y_value_DB_MAG_LOG As Decimal = 1000000000000000D
        Dim min_y_value_Deg_Phase As Decimal = 1000000000000000D
        Dim min_y_value_RE As Decimal = 1000000000000000D
        Dim min_y_value_IM As Decimal = 1000000000000000D
        Dim min_y_value_MAG_LIN As Decimal = 1000000000000000D

        ' Scaled by 1/1000 before the call, so a stored outer radius of 12.5 becomes 0.0125. The
        ' Olbrich routine multiplies by 2000 and 1000 again to hand diameters and height in mm to
        ' the core search, so the stored values are millimetres and the algorithms get metres.
        Radius_aussen = Radius_aussen / 1000
        Radius_innen = Radius_innen / 1000
        Laenge = Laenge / 1000

        Dim Knoten_Stadler As My_Modelle_Node
        Dim temp_Knoten As My_Modelle_Node
        ' The first child is the data source. With no children, FirstNode is Nothing and the CType
        ' below throws. Result nodes are appended at the end, so this stays the source on every
        ' rerun as long as the data node was added first.
        Knoten_Stadler = Knoten_Level_1.FirstNode
        Dim Ferrit_Ring_Knoten_Algorithmus_Stadler As My_Modelle_Node = Nothing

        ' Looks for an earlier Stadler result node; if several carry the marker, the last one
        ' found is the one updated.
        For Each temp_Knoten In Knoten_Level_1.Nodes
            If temp_Knoten.Info_welcher_Algo = "Stadler" Then
                Ferrit_Ring_Knoten_Algorithmus_Stadler = temp_Knoten
            End If
        Next

        ' The ranges start inverted at ±1e15 so the first computed point replaces both ends. The
        ' algorithm moves them ByRef point by point, and with no points they keep these values.
        max_y_value_DB_MAG_LOG = -1000000000000000D
        max_y_value_Deg_Phase = -1000000000000000D
        max_y_value_RE = -1000000000000000D
        max_y_value_IM = -1000000000000000D
        max_y_value_MAG_LIN = -1000000000000000D

        min_y_value_DB_MAG_LOG = 1000000000000000D
        min_y_value_Deg_Phase = 1000000000000000D
        min_y_value_RE = 1000000000000000D
        min_y_value_IM = 1000000000000000D
        min_y_value_MAG_LIN = 1000000000000000D

        x_data_Node = CType(Knoten_Stadler.x_data_Node, Decimal())

        Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_algo(Knoten_Stadler, x_data_Node, y_data_Node_MAG_LIN,
          y_data_Node_MAG_LOG, y_data_Node_Phase, y_data_Node_RE, y_data_Node_IM, min_y_value_DB_MAG_LOG,
          max_y_value_DB_MAG_LOG, min_y_value_Deg_Phase, max_y_value_Deg_Phase, min_y_value_MAG_LIN, max_y_value_MAG_LIN,
          min_y_value_RE, max_y_value_RE,
          min_y_value_IM, max_y_value_IM,
          Radius_aussen, Radius_innen, Laenge, Anzahl_Wicklungen, "Stadler")

        ' No result node yet: a new child is built with the line style of the next slot and
        ' appended.
        If IsNothing(Ferrit_Ring_Knoten_Algorithmus_Stadler) = True Then
            Dim ii As Integer = 0
            ' ii counts the grandchildren of the second root node, that is, all children of all
            ' its level-1 nodes. With two capacitor nodes holding 2 and 3 children, ii = 5 and
            ' slot 6 is used. The tree needs at least two root nodes for Item(1).
            For Each temp_Knoten In Me.TreeView_Modelle_parameter.Nodes.Item(1).Nodes
                ii += temp_Knoten.GetNodeCount(False)
            Next

            Dim newNode_Stadler As New My_Modelle_Node
            newNode_Stadler.Text = "analytical impedance Stadler"
            ' The Name is copied from the level-1 node, so result nodes share their capacitor's
            ' name, while Text tells the algorithms apart.
            newNode_Stadler.Name = Knoten_Level_1.Name
            newNode_Stadler.Tag = "Impedanz_aus_Mue"
            newNode_Stadler.Modelle_Daten_Typ = "Inductor"
            newNode_Stadler.Info_welcher_Algo = "Stadler"

            newNode_Stadler.x_data_Node = x_data_Node
            newNode_Stadler.y_data_Node_RE = y_data_Node_RE
            newNode_Stadler.y_data_Node_IM = y_data_Node_IM
            newNode_Stadler.y_data_Node_MAG_LOG = y_data_Node_MAG_LOG
            newNode_Stadler.y_data_Node_Phase = y_data_Node_Phase
            newNode_Stadler.y_data_Node_MAG_Lin = y_data_Node_MAG_LIN
            newNode_Stadler.y_max_data_Node_MAG_LOG = max_y_value_DB_MAG_LOG
            newNode_Stadler.y_max_data_Node_Phase = max_y_value_Deg_Phase
            newNode_Stadler.y_max_data_Node_MAG_LIN = max_y_value_MAG_LIN
            newNode_Stadler.y_max_data_Node_RE = max_y_value_RE
            newNode_Stadler.y_max_data_Node_IM = max_y_value_IM
            newNode_Stadler.y_min_data_Node_MAG_LOG = min_y_value_DB_MAG_LOG
            newNode_Stadler.y_min_data_Node_Phase = min_y_value_Deg_Phase
            newNode_Stadler.y_min_data_Node_MAG_LIN = min_y_value_MAG_LIN
            newNode_Stadler.y_min_data_Node_RE = min_y_value_RE
            newNode_Stadler.y_min_data_Node_IM = min_y_value_IM
            newNode_Stadler.Modell_Kern_Radius_aussen = Knoten_Level_1.Modell_Kern_Radius_aussen
            newNode_Stadler.Modell_Kern_Radius_innen = Knoten_Level_1.Modell_Kern_Radius_innen
            newNode_Stadler.Modell_Kern_Laenge = Knoten_Level_1.Modell_Kern_Laenge
            newNode_Stadler.Modell_Kern_Wire_Anzahl = Knoten_Level_1.Modell_Kern_Wire_Anzahl

            ' Slot ii + 1 indexes all three style arrays together, so each array needs at least ii
            ' + 2 entries.
            newNode_Stadler.Modelle_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(ii + 1)
            newNode_Stadler.Modelle_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(ii + 1)
            newNode_Stadler.Modelle_data_Node_Strich_Art = Linien_Art_S_Parameter(ii + 1)

            newNode_Stadler.SelectedImageIndex = 0
            newNode_Stadler.ImageIndex = 0

            ' Appended last, which leaves FirstNode, the data source above, unchanged for the next
            ' run.
            Knoten_Level_1.Nodes.Add(newNode_Stadler)
        Else
            ' Refresh path: data, ranges, geometry and icon are overwritten, while Text, Name, Tag
            ' and line style from the first creation are kept.
            Ferrit_Ring_Knoten_Algorithmus_Stadler.x_data_Node = x_data_Node
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_data_Node_RE = y_data_Node_RE
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_data_Node_IM = y_data_Node_IM
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_data_Node_MAG_LOG = y_data_Node_MAG_LOG
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_data_Node_Phase = y_data_Node_Phase
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_data_Node_MAG_Lin = y_data_Node_MAG_LIN
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_max_data_Node_MAG_LOG = max_y_value_DB_MAG_LOG
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_max_data_Node_Phase = max_y_value_Deg_Phase
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_max_data_Node_MAG_LIN = max_y_value_MAG_LIN
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_max_data_Node_RE = max_y_value_RE
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_max_data_Node_IM = max_y_value_IM
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_min_data_Node_MAG_LOG = min_y_value_DB_MAG_LOG
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_min_data_Node_Phase = min_y_value_Deg_Phase
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_min_data_Node_MAG_LIN = min_y_value_MAG_LIN
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_min_data_Node_RE = min_y_value_RE
            Ferrit_Ring_Knoten_Algorithmus_Stadler.y_min_data_Node_IM = min_y_value_IM
            Ferrit_Ring_Knoten_Algorithmus_Stadler.Modell_Kern_Radius_aussen = Knoten_Level_1.Modell_Kern_Radius_aussen
            Ferrit_Ring_Knoten_Algorithmus_Stadler.Modell_Kern_Radius_innen = Knoten_Level_1.Modell_Kern_Radius_innen
            Ferrit_Ring_Knoten_Algorithmus_Stadler.Modell_Kern_Laenge = Knoten_Level_1.Modell_Kern_Laenge
            Ferrit_Ring_Knoten_Algorithmus_Stadler.Modell_Kern_Wire_Anzahl = Knoten_Level_1.Modell_Kern_Wire_Anzahl
            Ferrit_Ring_Knoten_Algorithmus_Stadler.SelectedImageIndex = 0
            Ferrit_Ring_Knoten_Algorithmus_Stadler.ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the Stadler wrapper, but it looks for and creates the child marked "Olbrich"
    ''' and calls the Olbrich routine below.
    ''' </summary>
    Sub Berechne_Impedanz_eines_Ferrit_Ringes_nach_Olbrich_und_bei_bedarf_einen_Daten_Knoten(ByVal Knoten_Level_1 As My_Modelle_Node)
        Dim x_data_Node() As Decimal
        Dim y_data_Node_MAG_LIN() As Decimal = Nothing
        Dim y_data_Node_MAG_LOG() As Decimal = Nothing
        Dim y_data_Node_Phase() As Decimal = Nothing
        Dim y_data_Node_RE() As Decimal = Nothing
        Dim y_data_Node_IM() As Decimal = Nothing

        Dim Radius_innen, Radius_aussen, Laenge As Double
        Dim Anzahl_Wicklungen As Integer
        Radius_aussen = Knoten_Level_1.Modell_Kern_Radius_aussen
        Radius_innen = Knoten_Level_1.Modell_Kern_Radius_innen
        Laenge = Knoten_Level_1.Modell_Kern_Laenge
        Anzahl_Wicklungen = Knoten_Level_1.Modell_Kern_Wire_Anzahl
        Dim max_y_value_DB_MAG_LOG As Decimal = -1000000000000000D
        Dim max_y_value_Deg_Phase As Decimal = -1000000000000000D
        Dim max_y_value_RE As Decimal = -1000000000000000D
        Dim max_y_value_IM As Decimal = -1000000000000000D
        Dim max_y_value_MAG_LIN As Decimal = -1000000000000000D

        Dim min_y_value_DB_MAG_LOG As Decimal = 1000000000000000D
        Dim min_y_value_Deg_Phase As Decimal = 1000000000000000D
        Dim min_y_value_RE As Decimal = 1000000000000000D
        Dim min_y_value_IM As Decimal = 1000000000000000D
        Dim min_y_value_MAG_LIN As Decimal = 1000000000000000D

        Radius_aussen = Radius_aussen / 1000
        Radius_innen = Radius_innen / 1000
        Laenge = Laenge / 1000

        ' Despite its name, this is the first child, the data source, just as in the Stadler
        ' wrapper.
        Dim Knoten_Stadler As My_Modelle_Node
        Dim temp_Knoten As My_Modelle_Node
        Knoten_Stadler = Knoten_Level_1.FirstNode
        Dim Ferrit_Ring_Knoten_Algorithmus_Olbrich As My_Modelle_Node = Nothing

        For Each temp_Knoten In Knoten_Level_1.Nodes
            If temp_Knoten.Info_welcher_Algo = "Olbrich" Then
                Ferrit_Ring_Knoten_Algorithmus_Olbrich = temp_Knoten
            End If
        Next

        max_y_value_DB_MAG_LOG = -1000000000000000D
        max_y_value_Deg_Phase = -1000000000000000D
        max_y_value_RE = -1000000000000000D
        max_y_value_IM = -1000000000000000D
        max_y_value_MAG_LIN = -1000000000000000D

        min_y_value_DB_MAG_LOG = 1000000000000000D
        min_y_value_Deg_Phase = 1000000000000000D
        min_y_value_RE = 1000000000000000D
        min_y_value_IM = 1000000000000000D
        min_y_value_MAG_LIN = 1000000000000000D

        x_data_Node = CType(Knoten_Stadler.x_data_Node, Decimal())

        ' The call is positional. The arrays pass as MAG_LIN, MAG_LOG, phase, RE, IM, and the
        ' ranges as MAG_LOG, phase, MAG_LIN, RE, IM, matching the routine's parameters; any
        ' reordering swaps curves or ranges. The x_data_Node passed in is replaced inside the
        ' routine by the first child's frequency array.
        Berechne_Impedanz_eines_Ferrit_Ringes_nach_Olbrich_algo(Knoten_Stadler, x_data_Node, y_data_Node_MAG_LIN,
          y_data_Node_MAG_LOG, y_data_Node_Phase, y_data_Node_RE, y_data_Node_IM, min_y_value_DB_MAG_LOG,
          max_y_value_DB_MAG_LOG, min_y_value_Deg_Phase, max_y_value_Deg_Phase, min_y_value_MAG_LIN, max_y_value_MAG_LIN,
          min_y_value_RE, max_y_value_RE,
          min_y_value_IM, max_y_value_IM,
          Radius_aussen, Radius_innen, Laenge, Anzahl_Wicklungen, "Olbrich")

        If IsNothing(Ferrit_Ring_Knoten_Algorithmus_Olbrich) = True Then
            Dim ii As Integer = 0
            ' Counted before the new node is added. Result nodes already present, such as a
            ' Stadler curve, are counted too, so the new curve takes the next slot after them.
            For Each temp_Knoten In Me.TreeView_Modelle_parameter.Nodes.Item(1).Nodes
                ii += temp_Knoten.GetNodeCount(False)
            Next

            Dim newNode_Olbrich As New My_Modelle_Node
            newNode_Olbrich.Text = "analytical impedance Olbrich"
            newNode_Olbrich.Name = Knoten_Level_1.Name
            newNode_Olbrich.Tag = "Impedanz_aus_Mue"
            newNode_Olbrich.Modelle_Daten_Typ = "Inductor"
            newNode_Olbrich.Info_welcher_Algo = "Olbrich"

            newNode_Olbrich.x_data_Node = x_data_Node
            newNode_Olbrich.y_data_Node_RE = y_data_Node_RE
            newNode_Olbrich.y_data_Node_IM = y_data_Node_IM
            newNode_Olbrich.y_data_Node_MAG_LOG = y_data_Node_MAG_LOG
            newNode_Olbrich.y_data_Node_Phase = y_data_Node_Phase
            newNode_Olbrich.y_data_Node_MAG_Lin = y_data_Node_MAG_LIN
            newNode_Olbrich.y_max_data_Node_MAG_LOG = max_y_value_DB_MAG_LOG
            newNode_Olbrich.y_max_data_Node_Phase = max_y_value_Deg_Phase
            newNode_Olbrich.y_max_data_Node_MAG_LIN = max_y_value_MAG_LIN
            newNode_Olbrich.y_max_data_Node_RE = max_y_value_RE
            newNode_Olbrich.y_max_data_Node_IM = max_y_value_IM
            newNode_Olbrich.y_min_data_Node_MAG_LOG = min_y_value_DB_MAG_LOG
            newNode_Olbrich.y_min_data_Node_Phase = min_y_value_Deg_Phase
            newNode_Olbrich.y_min_data_Node_MAG_LIN = min_y_value_MAG_LIN
            newNode_Olbrich.y_min_data_Node_RE = min_y_value_RE
            newNode_Olbrich.y_min_data_Node_IM = min_y_value_IM
            newNode_Olbrich.Modell_Kern_Radius_aussen = Knoten_Level_1.Modell_Kern_Radius_aussen
            newNode_Olbrich.Modell_Kern_Radius_innen = Knoten_Level_1.Modell_Kern_Radius_innen
            newNode_Olbrich.Modell_Kern_Laenge = Knoten_Level_1.Modell_Kern_Laenge
            newNode_Olbrich.Modell_Kern_Wire_Anzahl = Knoten_Level_1.Modell_Kern_Wire_Anzahl

            newNode_Olbrich.Modelle_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(ii + 1)
            newNode_Olbrich.Modelle_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(ii + 1)
            newNode_Olbrich.Modelle_data_Node_Strich_Art = Linien_Art_S_Parameter(ii + 1)

            newNode_Olbrich.SelectedImageIndex = 0
            newNode_Olbrich.ImageIndex = 0

            ' As in the Stadler path, appending keeps the data node first among the children.
            Knoten_Level_1.Nodes.Add(newNode_Olbrich)
        Else
            ' Existing Olbrich node: only computed data, ranges, geometry and icon are refreshed.
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.x_data_Node = x_data_Node
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_data_Node_RE = y_data_Node_RE
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_data_Node_IM = y_data_Node_IM
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_data_Node_MAG_LOG = y_data_Node_MAG_LOG
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_data_Node_Phase = y_data_Node_Phase
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_data_Node_MAG_Lin = y_data_Node_MAG_LIN
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_max_data_Node_MAG_LOG = max_y_value_DB_MAG_LOG
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_max_data_Node_Phase = max_y_value_Deg_Phase
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_max_data_Node_MAG_LIN = max_y_value_MAG_LIN
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_max_data_Node_RE = max_y_value_RE
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_max_data_Node_IM = max_y_value_IM
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_min_data_Node_MAG_LOG = min_y_value_DB_MAG_LOG
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_min_data_Node_Phase = min_y_value_Deg_Phase
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_min_data_Node_MAG_LIN = min_y_value_MAG_LIN
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_min_data_Node_RE = min_y_value_RE
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.y_min_data_Node_IM = min_y_value_IM
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.Modell_Kern_Radius_aussen = Knoten_Level_1.Modell_Kern_Radius_aussen
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.Modell_Kern_Radius_innen = Knoten_Level_1.Modell_Kern_Radius_innen
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.Modell_Kern_Laenge = Knoten_Level_1.Modell_Kern_Laenge
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.Modell_Kern_Wire_Anzahl = Knoten_Level_1.Modell_Kern_Wire_Anzahl
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.SelectedImageIndex = 0
            Ferrit_Ring_Knoten_Algorithmus_Olbrich.ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Impedance of a ferrite ring after Olbrich, from Suche_Induktor_Kern.Berechne_R_L_Werte_aus_Daten_nach_Olbrich:
    ''' Z = omega*(mu'' + j*mu')*mu0*A/l with A = (ra-ri)*h and l = pi*(ra+ri); geometry in m, f in MHz.
    ''' Fills the same arrays and min/max ranges as the Stadler routine.
    ''' </summary>
    Public Sub Berechne_Impedanz_eines_Ferrit_Ringes_nach_Olbrich_algo(ByVal n As My_Modelle_Node, ByRef Impedanz_Inductor_Frequenz() As Decimal, ByRef Impedanz_Inductor_Mag() As Decimal, ByRef Impedanz_Inductor_Mag_in_dB() As Decimal, ByRef Impedanz_Inductor_Phase() As Decimal, ByRef Impedanz_Inductor_RE() As Decimal, ByRef Impedanz_Inductor_IM() As Decimal, ByRef y_Daten_min_MAG_LOG As Decimal, ByRef y_Daten_max_MAG_LOG As Decimal, ByRef y_Daten_min_Phase As Decimal, ByRef y_Daten_max_Phase As Decimal, ByRef y_Daten_min_MAG_LIN As Decimal, ByRef y_Daten_max_MAG_LIN As Decimal, ByRef y_Daten_min_RE As Decimal, ByRef y_Daten_max_RE As Decimal, ByRef y_Daten_min_IM As Decimal, ByRef y_Daten_max_IM As Decimal, ByVal Impedanz_Inductor_Core_Radius_Aussen As Double, ByVal Impedanz_Inductor_Core_Radius_Innen As Double, ByVal Impedanz_Inductor_Core_Tiefe As Double, ByVal Impedanz_Inductor_Core_Anzahl_der_Leiter As Integer, ByVal SolverTyp As String)
        ' Frequencies are read from n, not from the array the caller passed, and handed back
        ' ByRef. The y_data_Node_RE and y_data_Node_IM of n serve as the real and imaginary
        ' permeability parts.
        Impedanz_Inductor_Frequenz = n.x_data_Node
        Dim Mue_Daten_IM() As Decimal = n.y_data_Node_IM
        Dim Mue_Daten_RE() As Decimal = n.y_data_Node_RE
        ' ub is the last index. An empty frequency array gives -1, so the arrays are re-created
        ' empty, the loop is skipped and the ranges keep the values the caller passed in.
        Dim ub As Integer = UBound(Impedanz_Inductor_Frequenz)
        ReDim Impedanz_Inductor_Mag(ub)
        ReDim Impedanz_Inductor_Mag_in_dB(ub)
        ReDim Impedanz_Inductor_Phase(ub)
        ReDim Impedanz_Inductor_RE(ub)
        ReDim Impedanz_Inductor_IM(ub)

        ' R and L as the core search works them out (diameters and height in mm there), Z = R + j*omega*L.
        Dim f() As Double = Array.ConvertAll(Impedanz_Inductor_Frequenz, Function(v) CDbl(v))
        ' R and L stay Nothing here. The core search has to fill both ByRef with at least ub + 1
        ' values, since the loop indexes them.
        Dim R(), L() As Double
        ' Radii in metres times 2000 give diameters in mm, and the height times 1000 gives mm, so
        ' an outer radius of 0.0125 m becomes 25 mm. The frequencies go in unchanged, in MHz.
        Suche_Induktor_Kern.Berechne_R_L_Werte_aus_Daten_nach_Olbrich(2000 * Impedanz_Inductor_Core_Radius_Aussen, 2000 * Impedanz_Inductor_Core_Radius_Innen, 1000 * Impedanz_Inductor_Core_Tiefe, f, Array.ConvertAll(Mue_Daten_RE, Function(v) CDbl(v)), Array.ConvertAll(Mue_Daten_IM, Function(v) CDbl(v)), R, L, 0)

        For i As Integer = 0 To ub
            ' The stored frequency is in MHz, so f * 1000^2 gives Hz for omega. At 1 MHz with L =
            ' 1e-6 H and R = 0, the reactance is 2*pi*1e6*1e-6 ≈ 6.283 ohms.
            Dim Z As New System.Numerics.Complex(R(i), 2 * Math.PI * (f(i) * 1000 ^ 2) * L(i))
            ' Order in Werte: dB magnitude, phase in degrees, linear magnitude, real part,
            ' imaginary part. Continuing the example, 20*log10(6.283) ≈ 15.96 dB and the phase is
            ' 90 degrees.
            Dim Werte() As Double = {20 * Math.Log10(Z.Magnitude), Z.Phase * (180 / Math.PI), Z.Magnitude, Z.Real, Z.Imaginary}
            ' Each value is clamped to ±1e15, the same bounds as the range start values. An
            ' infinite result, such as -Infinity dB from a zero magnitude, thus becomes -1e15 and
            ' fits into the Decimal arrays.
            For k As Integer = 0 To 4
                If Werte(k) < -1.0E+15 Then Werte(k) = -1000000000000000
                If Werte(k) > 1.0E+15 Then Werte(k) = 1000000000000000
            Next
            Impedanz_Inductor_Mag_in_dB(i) = Werte(0)
            Impedanz_Inductor_Phase(i) = Werte(1)
            Impedanz_Inductor_Mag(i) = Werte(2)
            Impedanz_Inductor_RE(i) = Werte(3)
            Impedanz_Inductor_IM(i) = Werte(4)
            ' Running minimum and maximum over all points, starting from the values the caller
            ' passed in; Math.Min and Math.Max use their Decimal overloads here.
            y_Daten_min_MAG_LOG = Math.Min(y_Daten_min_MAG_LOG, Impedanz_Inductor_Mag_in_dB(i)) : y_Daten_max_MAG_LOG = Math.Max(y_Daten_max_MAG_LOG, Impedanz_Inductor_Mag_in_dB(i))
            y_Daten_min_Phase = Math.Min(y_Daten_min_Phase, Impedanz_Inductor_Phase(i)) : y_Daten_max_Phase = Math.Max(y_Daten_max_Phase, Impedanz_Inductor_Phase(i))
            y_Daten_min_MAG_LIN = Math.Min(y_Daten_min_MAG_LIN, Impedanz_Inductor_Mag(i)) : y_Daten_max_MAG_LIN = Math.Max(y_Daten_max_MAG_LIN, Impedanz_Inductor_Mag(i))
            y_Daten_min_RE = Math.Min(y_Daten_min_RE, Impedanz_Inductor_RE(i)) : y_Daten_max_RE = Math.Max(y_Daten_max_RE, Impedanz_Inductor_RE(i))
            y_Daten_min_IM = Math.Min(y_Daten_min_IM, Impedanz_Inductor_IM(i)) : y_Daten_max_IM = Math.Max(y_Daten_max_IM, Impedanz_Inductor_IM(i))
        Next
    End Sub

End Class
