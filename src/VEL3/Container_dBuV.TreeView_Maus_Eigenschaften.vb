' Turns mouse clicks on the dBuV tree into selection, drawing and menu actions. On every click
' that hits a node, all detail panels are hidden first. A left click then recolours nodes, keeps
' the selected-time-signal and selected-result lists in step with those colours, switches the tab
' page, redraws the plot and shows the matching property or settings panel. A right click marks
' the node, hides every item of four context menus and shows only the items that fit the clicked
' node's Name. The two helper subs at the end fill the line-style property panels and depend on
' aktueller_Node having been set by the handler first.
Imports System.Threading

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both buttons in one pass. The node under the cursor is stored in the form field
    ''' aktueller_Node, and the two helper subs below read it. A click on empty space gives Nothing
    ''' from GetNodeAt, so nothing is hidden, coloured or shown. Child nodes are handled by their
    ''' Name ("Zeitsignal", "Transducer", "Simulations_Settings", "Grenzwert", "Ergebniss") and root
    ''' headers by their Tag, so these strings and tags must match what the code that builds the
    ''' tree assigns.
    ''' </summary>
    Private Sub TreeView_dBuV_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView_dBuV.MouseDown
        ' Wenn man aufs TreeView drückt
        aktueller_Node = TreeView_dBuV.GetNodeAt(e.X, e.Y)

        '############################## Damit alle Panel verschwinden #################################
        If Not IsNothing(aktueller_Node) Then
            ' All detail panels, together with the four start/end PictureBoxes, are hidden before
            ' any branch runs. Each branch below then shows only the panel it needs. A click that
            ' shows no panel leaves the area empty.
            dBuV_Einstellungen_Simulation_Panel.Visible = False
            Scan_Tabelle_Panel.Visible = False
            Transducer_Panel.Visible = False
            Single_Shot_Panel.Visible = False
            Knoten_Eigenschaften_Panel_Zeit.Visible = False
            Knoten_Eigenschaften_Daten_Panel_Zeit.Visible = False
            Knoten_Eigenschaften_Panel_Grenzwerte.Visible = False
            Knoten_Eigenschaften_Panel_Ergebnisse.Visible = False
            Reduziere_Daren_Ergebniss_Panel.Visible = False
            f_Source_for_AC_simulation.Visible = False
            f_Source_for_TD_simulation.Visible = False
            Berechne_Damping_Panel.Visible = False
            schneide_Zeit_Signal_Panel5.Visible = False
            repeat_Zeit_Signal_Panel5.Visible = False
            inside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
            inside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
            outside_schneide_Zeit_Signal_start_Zeit_PictureBox2.Visible = False
            outside_schneide_Zeit_Signal_ende_Zeit_PictureBox2.Visible = False
            rauschen_hinzu_Zeit_Signal_Panel5.Visible = False
            filter_Zeit_Daten_Panel5.Visible = False
            re_Sample_Zeit_Daten_Panel5.Visible = False

            '####################### wenn über einen Knoten  gefahren ist #################################
            If Not IsNothing(aktueller_Node) Then
                ' ToString gives the enum member's name, for example "Left" or "Right". A string
                ' from ToString is not Nothing, so the check that follows lets every button
                ' through, including the middle button.
                dBuV_welche_Maus_Taste = e.Button.ToString

                '############################## wenn über irgendwas gefahren wurde ###############################
                If Not IsNothing(dBuV_welche_Maus_Taste) Then
                    ' The clicked node's Tag is recorded for every button, before any branch
                    ' decides what to do. For the root headers this Tag is the 0 to 3 value
                    ' compared below.
                    Letzter_Node_Maus_Klick = aktueller_Node.Tag

                    '#################################################################################
                    '############################## Mit der Linken Maus Taste  #######################
                    '################################################################################
                    '###################### Der letzte selectierter Node wird Markiert ###############
                    If e.Button = MouseButtons.Left Then

                        '############################## überschriften werden white ###############################
                        'man muss diese auch noch einschalten bzw. weiße machen !!!!!!!!!!! 
                        TreeView_dBuV.Nodes(0).BackColor = Color.White
                        ' On every left click all four root headers go back to white and black.
                        ' The tree must have at least four root nodes, or Nodes(index) throws
                        ' ArgumentOutOfRangeException.
                        TreeView_dBuV.Nodes(0).ForeColor = Color.Black
                        TreeView_dBuV.Nodes(1).BackColor = Color.White
                        TreeView_dBuV.Nodes(1).ForeColor = Color.Black
                        TreeView_dBuV.Nodes(2).BackColor = Color.White
                        TreeView_dBuV.Nodes(2).ForeColor = Color.Black
                        TreeView_dBuV.Nodes(3).BackColor = Color.White
                        TreeView_dBuV.Nodes(3).ForeColor = Color.Black

                        '############################## aktueller_Node hat eine Überschrift ###############################################################################
                        '############################## hier weiß man sicher, das man auf eine Überschrift geklickt hat ################################

                        If IsNothing(aktueller_Node.Parent) Then
                            ' A node without a Parent is a root header. It alone gets the
                            ' selection colours here, and its Tag (0 to 3) picks which group is
                            ' handled next.
                            aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                            aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                            ' The TreeView's own selection is cleared so that its built-in
                            ' highlight doesn't overlay the custom BackColor/ForeColor pair. That
                            ' colour pair is what every branch in this handler reads as
                            ' "selected".
                            TreeView_dBuV.SelectedNode = Nothing
                            '################### man hat auf die Überschrift Zeitsignale geklickt ############################################################################
                            If aktueller_Node.Tag = 0 Then
                                ' Tag 0 shows the first tab page (index 0) and takes the marking
                                ' off every time-signal child. Only the colours are reset;
                                ' Welche_dBuV_Zeitsignale_wurden_Selektiert keeps its entries.
                                TabControl1.SelectedIndex = 0
                                '########################## den kompletten Treeview von der Markierung befreien ################################################################
                                For Each mein_Node As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
                                    mein_Node.BackColor = Color.White
                                    mein_Node.ForeColor = Color.Black
                                Next mein_Node
                                ' The field is cleared and the handler leaves early. That skips
                                ' the SelectedNode reset further down and the right-button block,
                                ' and it leaves aktueller_Node as Nothing for any later reader
                                ' until the next click.
                                aktueller_Node = Nothing
                                Exit Sub
                            End If
                            If aktueller_Node.Tag = 1 Then
                                ' Tag 1 only takes the marking off the settings children. It
                                ' changes no tab and draws nothing.
                                For Each mein_Node As My_dBuV_Node In TreeView_dBuV.Nodes(1).Nodes
                                    mein_Node.BackColor = Color.White
                                    mein_Node.ForeColor = Color.Black
                                Next mein_Node
                            End If
                            '################### man hat auf die Überschrift Grenzwerte geklickt ############################################################################
                            If aktueller_Node.Tag = 2 Then
                                ' Tag 2 unmarks every limit-value child before the results plot is
                                ' redrawn.
                                For Each mein_Node As My_dBuV_Node In TreeView_dBuV.Nodes(2).Nodes
                                    mein_Node.BackColor = Color.White
                                    mein_Node.ForeColor = Color.Black
                                Next mein_Node

                                '################### wenn im Hauptknoten etwas vorhanden ist ######################
                                '################### dann alle Selektirten Nodes darstellen #######################
                                If aktueller_Node.Nodes.Count >= 1 Then
                                    ' The redraw runs only when the header has at least one child.
                                    ' With an empty group the PictureBox is left as it was.
                                    alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                                End If
                            End If
                            '################### man hat auf die Überschrift Ergebnisse geklickt ############################################################################
                            If aktueller_Node.Tag = 3 Then
                                ' Tag 3 shows the second tab page (index 1) and unmarks every
                                ' result child before redrawing, if the group has children.
                                TabControl1.SelectedIndex = 1
                                For Each mein_Node As My_dBuV_Node In TreeView_dBuV.Nodes(3).Nodes
                                    mein_Node.BackColor = Color.White
                                    mein_Node.ForeColor = Color.Black
                                Next mein_Node

                                '################### wenn im Hauptknoten etwas vorhanden ist ######################
                                '################### dann alle Selektirten Nodes darstellen #######################
                                If aktueller_Node.Nodes.Count >= 1 Then
                                    alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                                End If
                            End If
                        Else
                            '################### hier wird irgendwas auch außer eine Überschrift geklickt ###########################################################


                            '############################## Wenn man einen Node aus Zeitsignale selectiert hat #################################
                            If aktueller_Node.Name = "Zeitsignal" Then
                                TreeView_dBuV.Nodes(0).BackColor = Color.White
                                TreeView_dBuV.Nodes(0).ForeColor = Color.Black

                                '############################## STRG ist gedrückt ################################
                                If STRG_press_dBuV = True Then

                                    ' With Ctrl held, the node's own BackColor is the selection
                                    ' state and is toggled. The list is keyed by node Text.
                                    ' Example: a white node "A" clicked with Ctrl gets the
                                    ' selection colours and "A" is added; a second Ctrl-click
                                    ' turns it white and removes "A". No redraw happens in this
                                    ' Ctrl path.
                                    If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                                        aktueller_Node.BackColor = Color.White
                                        aktueller_Node.ForeColor = Color.Black
                                        Welche_dBuV_Zeitsignale_wurden_Selektiert.Remove(aktueller_Node.Text)
                                    Else
                                        aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                        aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                        Welche_dBuV_Zeitsignale_wurden_Selektiert.Add(aktueller_Node.Text)
                                    End If
                                    ' The TreeView selection is cleared after the toggle for the
                                    ' same reason as for the headers.
                                    TreeView_dBuV.SelectedNode = Nothing

                                Else
                                    'wenn nur 1 Node markiert werden soll
                                    Lösche_im_Treeview_dBuV_alle_Selekted_Nodes()
                                    ' A plain click clears the marks through the helper above and
                                    ' empties the list. Afterwards the list holds only this node's
                                    ' Text, matching the single coloured node.
                                    Welche_dBuV_Zeitsignale_wurden_Selektiert.Clear()
                                    aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                    aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                    Welche_dBuV_Zeitsignale_wurden_Selektiert.Add(aktueller_Node.Text)
                                    ' The TreeView's own selection is cleared once the single node
                                    ' has been marked.
                                    TreeView_dBuV.SelectedNode = Nothing

                                    ' The wait cursor covers the redraw and goes back to default
                                    ' right after it.
                                    Cursor.Current = Cursors.WaitCursor

                                    ' A selected result page (index 1) is swapped for the
                                    ' time-signal page (index 0), so the check that follows
                                    ' succeeds. If any other page index is active, nothing is
                                    ' drawn, but the properties panel is still shown.
                                    If TabControl1.SelectedIndex = 1 Then
                                        TabControl1.SelectedIndex = 0
                                    End If
                                    If TabControl1.SelectedIndex = 0 Then
                                        Dim einzel_Zeitsignal_name As String = ""
                                        If Not IsNothing(aktueller_Node) Then
                                            ' The clicked node's Text is handed on as the single
                                            ' signal name. aktueller_Node is not Nothing at this
                                            ' point, so the empty default is not used here.
                                            einzel_Zeitsignal_name = aktueller_Node.Text
                                        End If
                                        ' Draws the selected time signals into the time-data
                                        ' PictureBox, passing the clicked signal's name as well.
                                        Call alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, einzel_Zeitsignal_name)
                                    End If
                                    Cursor.Current = Cursors.Default
                                    ' Blocks the UI thread for 50 ms after the redraw, before the
                                    ' properties panel is filled.
                                    Thread.Sleep(50)

                                    ' Fills and docks the line-style panel for this node. That
                                    ' panel was hidden at the top of the handler.
                                    Call Eigenschaften_für_Zeitsignal_Anzeigen(aktueller_Node)
                                End If
                            End If

                            '############################## Wenn man einen Node aus Treiber selectiert hat #################################
                            If aktueller_Node.Name = "Transducer" Then
                                ' The Parent is unmarked while this node is marked. This pairs
                                ' with the "Transducer" settings branch further down, which does
                                ' the reverse for its first child. Other siblings keep their
                                ' colours.
                                aktueller_Node.Parent.BackColor = Color.White
                                aktueller_Node.Parent.ForeColor = Color.Black

                                aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                TreeView_dBuV.SelectedNode = Nothing

                                ' Only the results plot is redrawn. No selection list is changed
                                ' for these nodes.
                                Call alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                            End If

                            '############################## Wenn man einen Node aus Simulations_Settings selectiert hat #################################
                            If aktueller_Node.Name = "Simulations_Settings" Then
                                '###################### diese function ist noch über einen anderen eingelaufen zuständig für das setzen der Buttons #################
                                Transducer_Panel_Start_Button.Visible = False

                                '###################### Alle anderen Überschriften weißmachen #################################################
                                For Each mein_Node As My_dBuV_Node In TreeView_dBuV.Nodes(1).Nodes
                                    ' Only the direct children of header 1 are reset. A node
                                    ' nested one level deeper keeps its colours, which is why the
                                    ' "Transducer" case below handles its first child separately.
                                    mein_Node.BackColor = Color.White
                                    mein_Node.ForeColor = Color.Black
                                Next mein_Node

                                ' The clicked settings node is marked after its siblings were
                                ' reset, and the TreeView selection is cleared.
                                aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                TreeView_dBuV.SelectedNode = Nothing

                                '############################## Scan Tabelle aufleben lassen #################################
                                If aktueller_Node.Text = "Scan Tabelle" Then


                                    ' The scan table panel fills its container, is made visible,
                                    ' receives focus and is brought in front of the other panels
                                    ' that share its container.
                                    Scan_Tabelle_Panel.Dock = DockStyle.Fill
                                    Scan_Tabelle_Panel.Visible = True
                                    Scan_Tabelle_Panel.Focus()
                                    Scan_Tabelle_Panel.BringToFront()

                                    ' Puts the grid in front of the other controls inside the scan
                                    ' table panel.
                                    DataGridView1.BringToFront()

                                    ' The three input controls are hidden each time the table is
                                    ' opened, so the grid is shown without them.
                                    ComboBox_für_Bandbreite.Visible = False
                                    TextBox_für_Schrittweite.Visible = False
                                    ComboBox_Filter.Visible = False
                                    ' Leaving here skips the remaining Text checks and the
                                    ' SelectedNode reset below. The selection was already cleared
                                    ' a few lines above.
                                    Exit Sub
                                End If
                                '############################## Transducer Angaben aufleben lassen #################################
                                If aktueller_Node.Text = "Transducer" Then
                                    ' The transducer panel fills its container. It was hidden at
                                    ' the top of the handler.
                                    Transducer_Panel.Dock = DockStyle.Fill
                                    Transducer_Panel.Visible = True

                                    ' GetNodeCount(False) counts direct children only. When there
                                    ' is at least one child, the first one is unmarked. The
                                    ' sibling loop above doesn't reach it, and the "Transducer"
                                    ' Name branch marks such children. Only the first child is
                                    ' handled.
                                    If Not aktueller_Node.GetNodeCount(False) < 1 Then
                                        aktueller_Node.FirstNode.BackColor = Color.White
                                        aktueller_Node.FirstNode.ForeColor = Color.Black
                                    End If
                                End If
                                '############################## Single_Shot Angaben aufleben lassen #################################
                                If aktueller_Node.Text = "Single Shot" Then
                                    ' The Single Shot panel fills its container and becomes
                                    ' visible.
                                    Single_Shot_Panel.Dock = DockStyle.Fill
                                    Single_Shot_Panel.Visible = True
                                End If
                                '############################## Simulation Einstellungen aufleben lassen #################################
                                If aktueller_Node.Text = "Simulation Einstellungen" Then
                                    ' The simulation settings panel fills its container and
                                    ' becomes visible. A settings node whose Text matches none of
                                    ' the four cases shows no panel.
                                    dBuV_Einstellungen_Simulation_Panel.Dock = DockStyle.Fill
                                    dBuV_Einstellungen_Simulation_Panel.Visible = True
                                End If


                            End If

                            '############################## Wenn man einen Node aus Grenzwert selectiert hat #################################
                            If aktueller_Node.Name = "Grenzwert" Then
                                ' The limit-values header is reset again before the clicked limit
                                ' node is handled.
                                TreeView_dBuV.Nodes(2).BackColor = Color.White
                                TreeView_dBuV.Nodes(2).ForeColor = Color.Black

                                '############################## STRG ist gedrückt ################################
                                If STRG_press_dBuV = True Then

                                    ' With Ctrl held, only the colour is toggled. There is no
                                    ' selection list for limits, no redraw and no property panel
                                    ' in this path.
                                    If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                                        aktueller_Node.BackColor = Color.White
                                        aktueller_Node.ForeColor = Color.Black
                                    Else
                                        aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                        aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                    End If
                                    ' The TreeView's own selection is cleared after the Ctrl
                                    ' toggle.
                                    TreeView_dBuV.SelectedNode = Nothing
                                Else
                                    'wenn nur 1 Node markiert werden soll


                                    ' Wenn der Node stark Blau hinterlegt war
                                    Dim war_stark_blau_hinterlegt As Boolean = False
                                    ' The node's state is read before the loop below wipes all
                                    ' marks. Otherwise the check at the end could not tell whether
                                    ' this click should deselect.
                                    If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                                        war_stark_blau_hinterlegt = True
                                    End If

                                    ' Every limit child is unmarked before the clicked node is
                                    ' possibly marked again.
                                    For Each mein_Node As My_dBuV_Node In TreeView_dBuV.Nodes(2).Nodes
                                        mein_Node.BackColor = Color.White
                                        mein_Node.ForeColor = Color.Black
                                    Next mein_Node

                                    ' Nur wenn der Node nicht stark Blau war, wird er markiert
                                    If Not war_stark_blau_hinterlegt Then
                                        ' A plain click on an already marked limit deselects it.
                                        ' Example: with A and B marked, a plain click on A leaves
                                        ' none marked. A plain click on a white C leaves only C
                                        ' marked.
                                        aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                        aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                    End If
                                    TreeView_dBuV.SelectedNode = Nothing


                                    ' The results plot is redrawn and the property panel is shown
                                    ' even when the click just deselected the node.
                                    Call alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                                    ' Only the Text is passed; the helper reads the colour and
                                    ' line values from aktueller_Node. The field must therefore
                                    ' still point at this node.
                                    Call Eigenschaften_für_Grenzwerte(aktueller_Node.Text)
                                End If
                            End If
                            '############################## Wenn man einen Node aus Ergebnisse selectiert hat #################################
                            If aktueller_Node.Name = "Ergebniss" Then
                                ' The results header is reset before the clicked result node is
                                ' handled.
                                TreeView_dBuV.Nodes(3).BackColor = Color.White
                                TreeView_dBuV.Nodes(3).ForeColor = Color.Black

                                '############################## STRG ist gedrückt ################################
                                If STRG_press_dBuV = True Then

                                    ' Same Ctrl toggle as for time signals, keyed by Text in
                                    ' Welche_dBuV_Ergebnisse_wurden_Selektiert. Neither the tab
                                    ' nor the plot changes in this path.
                                    If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                                        aktueller_Node.BackColor = Color.White
                                        aktueller_Node.ForeColor = Color.Black
                                        Welche_dBuV_Ergebnisse_wurden_Selektiert.Remove(aktueller_Node.Text)
                                    Else
                                        aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                        aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                        Welche_dBuV_Ergebnisse_wurden_Selektiert.Add(aktueller_Node.Text)
                                    End If
                                    ' The TreeView's own selection is cleared after the Ctrl
                                    ' toggle.
                                    TreeView_dBuV.SelectedNode = Nothing
                                Else
                                    'wenn nur 1 Node markiert werden soll
                                    For Each mein_Node As My_dBuV_Node In TreeView_dBuV.Nodes(3).Nodes
                                        ' The result siblings are reset by this loop itself rather
                                        ' than by the helper used for time signals.
                                        mein_Node.BackColor = Color.White
                                        mein_Node.ForeColor = Color.Black
                                    Next mein_Node
                                    ' The list is emptied and then receives only this node's Text,
                                    ' so colours and list agree on a single result.
                                    Welche_dBuV_Ergebnisse_wurden_Selektiert.Clear()
                                    aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                                    aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                                    Welche_dBuV_Ergebnisse_wurden_Selektiert.Add(aktueller_Node.Text)
                                    TreeView_dBuV.SelectedNode = Nothing


                                    ' Only page 0 is swapped for page 1. Any other active page
                                    ' index is left as it is.
                                    If TabControl1.SelectedIndex = 0 Then TabControl1.SelectedIndex = 1

                                    ' The redraw comes before the property panel is filled.
                                    Call alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                                    ' Fills the result property panel using the clicked node's
                                    ' Text.
                                    Call Eigenschaften_für_Ergebnis_dbuV(aktueller_Node.Text)

                                End If
                            End If
                        End If
                    End If
                    ' Reached after every left click that didn't leave early, and also for right
                    ' and middle clicks.
                    TreeView_dBuV.SelectedNode = Nothing

                    '#################################################################################
                    '############################## Mit der Rechten Maus Taste  #######################
                    '################################################################################
                    If e.Button = MouseButtons.Right Then
                        ' The right-clicked node gets the selection colours, but no other node is
                        ' unmarked and no list changes. A later Ctrl-left-click on it therefore
                        ' reads the colour as selected and takes it out.
                        aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                        aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                        TreeView_dBuV.SelectedNode = Nothing

                        '############################## alle Context Menu Items verstecken #################################
                        For Each element In Zeitsignale_dBuV_ContextMenuStrip.Items
                            ' element is typed Object here, so .visible is resolved at run time.
                            ' Every item is hidden first so each branch below has only to list the
                            ' items it shows.
                            element.visible = False
                        Next
                        ' The limit-value menu items are hidden in the same late-bound way.
                        For Each element In Grenzwerte_dBuV_ContextMenuStrip.Items
                            element.visible = False
                        Next
                        ' The simulation-settings menu items are hidden in the same late-bound
                        ' way.
                        For Each element In Simulations_Setting_dBuV_ContextMenuStrip.Items
                            element.visible = False
                        Next
                        ' The results menu items are hidden in the same late-bound way.
                        For Each element In Ergebnisse_dBuV_ContextMenuStrip.Items
                            element.visible = False
                        Next

                        '############################## Hauptknoten_0 im TreeView_dBuV #################################
                        If aktueller_Node.Name = "Hauptknoten_0" Then
                            '############################## Daten_importieren_dBuV_ToolStripMenuItem ###################
                            Zeitsignale_dBuV_ContextMenuStrip.Items(0).Visible = True

                            '############################## Daten_entfernen_dBuV_ToolStripMenuItem #####################
                            Zeitsignale_dBuV_ContextMenuStrip.Items(1).Visible = False
                            '############################## setze_fenster_ansicht_auf_default_dBuV_ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(5).Visible = False

                            '############################## x_Achse_kalibrieren_dBuV_ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(6).Visible = False

                            ' Items are addressed by position, so reordering the menu in the
                            ' designer changes what appears. Items 1, 5 and 6 were already hidden
                            ' by the loop, so the time-signal header shows only item 0. Show uses
                            ' the click coordinates relative to the TreeView.
                            Zeitsignale_dBuV_ContextMenuStrip.Show(TreeView_dBuV, e.X, e.Y)
                        End If
                        '############################## Zeitsignal im TreeView_dBuV #################################
                        If aktueller_Node.Name = "Zeitsignal" Then
                            '############################## Daten_importieren_dBuV_ToolStripMenuItem ###################
                            Zeitsignale_dBuV_ContextMenuStrip.Items(2).Visible = True
                            '############################## Daten_entfernen_dBuV_ToolStripMenuItem #####################
                            Zeitsignale_dBuV_ContextMenuStrip.Items(3).Visible = True
                            '############################## Zeitsignal_Daten_Eigeschaften_dBuV_ToolStripMenuItem #######################
                            Zeitsignale_dBuV_ContextMenuStrip.Items(4).Visible = True
                            '############################## setze_fenster_ansicht_auf_default_dBuV_ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(5).Visible = True

                            '############################## x_Achse_kalibrieren_dBuV_ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(6).Visible = True
                            '############################## Y_Achsen_Verstärkung_dBuV ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(7).Visible = True
                            '############################## Y_Achsen_Verstärkung_dBuV ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(8).Visible = True
                            '############################## alles Rauschen Entfernen ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(9).Visible = True

                            '############################## Schneide_Zeit_dBuV_ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(10).Visible = True
                            '############################## Schneide Frequenz Signal aus ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(11).Visible = True
                            '############################## Rauschen hinzu ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(12).Visible = True

                            '############################## filter ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(15).Visible = True
                            '############################## re_sample ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(16).Visible = True
                            '############################## frequenz_modulation_dBuV_ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(17).Visible = True
                            '############################## zero_padding_dBuV_ToolStripMenuItem #########
                            Zeitsignale_dBuV_ContextMenuStrip.Items(22).Visible = True

                            ' A time-signal node shows items 2 to 12, 15 to 17 and 22. Items 0, 1,
                            ' 13, 14 and 18 to 21 stay hidden. The menu needs at least 23 items,
                            ' or Items(22) throws.
                            Zeitsignale_dBuV_ContextMenuStrip.Show(TreeView_dBuV, e.X, e.Y)
                        End If
                        '############################## Simulationseinstellungen im TreeView_dBuV #################################
                        'jetzt wird nur das f Einstellungsknoten ausgegeben ( ist eine Umstellung weil der Hauptknoten singe shot enthält )
                        If aktueller_Node.Name = "Simulations_Settings" Then
                            ' A right click on "Scan Tabelle" shows the table panel again after
                            ' the top of the handler hid it. Every other settings node leaves all
                            ' panels hidden.
                            If aktueller_Node.Text = "Scan Tabelle" Then
                                Scan_Tabelle_Panel.Dock = DockStyle.Fill
                                ' Only the panel is shown here; the focus, z-order and
                                ' input-control changes from the left-click path are not repeated.
                                Scan_Tabelle_Panel.Visible = True
                            End If


                            '############################## Daten_importieren ToolStripMenuItem #########
                            Simulations_Setting_dBuV_ContextMenuStrip.Items(0).Visible = True
                            '############################## Simulationseinstellungen import ToolStripMenuItem #########
                            Simulations_Setting_dBuV_ContextMenuStrip.Items(1).Visible = True
                            '############################## Simulationseinstellungen export ToolStripMenuItem #########
                            Simulations_Setting_dBuV_ContextMenuStrip.Items(2).Visible = True

                            '############################## 560 Treiber ohne Ri ToolStripMenuItem #########
                            Simulations_Setting_dBuV_ContextMenuStrip.Items(5).Visible = True
                            '############################## Scan Tabelle erstellen #########
                            Simulations_Setting_dBuV_ContextMenuStrip.Items(6).Visible = True

                            ' Settings nodes show items 0, 1, 2, 5 and 6, so this menu needs at
                            ' least seven items.
                            Simulations_Setting_dBuV_ContextMenuStrip.Show(TreeView_dBuV, e.X, e.Y)
                        End If
                        '############################## Hauptknoten_2 im TreeView_dBuV #################################
                        If aktueller_Node.Name = "Hauptknoten_2" Then
                            '############################## Daten_importieren_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(0).Visible = True
                            '############################## Daten_entfernen_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(1).Visible = False
                            '############################## Signal_Data_Eigeschaften_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(2).Visible = False
                            '############################## setze_fenster_ansicht_auf_default_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(3).Visible = True
                            '############################## x_Achse_kalibrieren_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(4).Visible = False
                            '############################## y_Achsen_Verstärkung_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(5).Visible = False

                            '############################## Rotes_Rauschen_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(6).Visible = False
                            '############################## zoomme_bis_zum_ersten_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(7).Visible = False
                            '############################## Entferne_den_DC_und_langsame_Frequenzen_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(8).Visible = False
                            '############################## schwaches_Signale_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(9).Visible = False
                            '############################## schneide_Zeit_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(10).Visible = False


                            ' Item 6 is hidden here like the other items that do not apply to the
                            ' header, and the Grenzwert branch makes it visible again.
                            Grenzwerte_dBuV_ContextMenuStrip.Show(TreeView_dBuV, e.X, e.Y)
                        End If
                        '############################## Grenzwert im TreeView_dBuV #################################
                        If aktueller_Node.Name = "Grenzwert" Then
                            '############################## Daten_importieren_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(0).Visible = False
                            '############################## Daten_entfernen_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(1).Visible = True
                            '############################## Grenzwerte_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(2).Visible = True
                            '############################## setze_fenster_ansicht_auf_default_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(3).Visible = False
                            '############################## x_Achse_kalibrieren_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(4).Visible = True
                            '############################## y_Achsen_Verstärkung_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(5).Visible = True
                            '############################## Rotes_Rauschen_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(6).Visible = True
                            '############################## zoomme_bis_zum_ersten_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(7).Visible = True
                            '############################## Entferne_den_DC_und_langsame_Frequenzen_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(8).Visible = True
                            '############################## schwaches_Signale_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(9).Visible = True
                            '############################## schneide_Zeit_dBuV_ToolStripMenuItem #########
                            Grenzwerte_dBuV_ContextMenuStrip.Items(10).Visible = True

                            ' Over items 0 to 10, the limit node's set is the exact complement of
                            ' the header's: the header shows 0 and 3, and a limit node shows 1, 2
                            ' and 4 to 10. The menu needs at least 11 items.
                            Grenzwerte_dBuV_ContextMenuStrip.Show(TreeView_dBuV, e.X, e.Y)
                        End If
                        '############################## Hauptknoten_3 im TreeView_dBuV #################################
                        If aktueller_Node.Name = "Hauptknoten_3" Then
                            '############################## Daten_importieren_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(0).Visible = True

                            '############################## setze_fenster_ansicht_auf_default_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(4).Visible = True
                            '############################## Wiederherstellungs_punkt_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(11).Visible = True

                            ' The results header shows items 0, 4 and 11.
                            Ergebnisse_dBuV_ContextMenuStrip.Show(TreeView_dBuV, e.X, e.Y)
                        End If
                        '############################## Ergebniss im TreeView_dBuV #################################
                        If aktueller_Node.Name = "Ergebniss" Then
                            Dim anzahl_selectierter_Ergebnisse As Integer = Welche_dBuV_Ergebnisse_wurden_Selektiert.Count
                            '############################## Daten_entfernen_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(1).Visible = True
                            '############################## entferne_alle_andern_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(2).Visible = True
                            '############################## Ergebniss_Daten_Eigeschaften_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(3).Visible = True
                            '############################## setze_fenster_ansicht_auf_default_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(4).Visible = True

                            '############################## Zeitsignal_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(10).Visible = True
                            '############################## Spektrum_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(11).Visible = True
                            '############################## 2D_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(12).Visible = True
                            '############################## 3D_dBuV_ToolStripMenuItem #########
                            Ergebnisse_dBuV_ContextMenuStrip.Items(13).Visible = True


                            ' A result node shows items 1 to 4 and 10 to 13, so item 11 appears
                            ' for both the header and its children. A root node whose Name matches
                            ' none of these checks gets no menu at all.
                            Ergebnisse_dBuV_ContextMenuStrip.Show(TreeView_dBuV, e.X, e.Y)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the time-signal line-style panel from the node's own values and shows it. It is called
    ''' from the handler after a plain left click on a time-signal node.
    ''' </summary>
    Public Sub Eigenschaften_für_Zeitsignal_Anzeigen(ByVal n As My_dBuV_Node)

        ' The first label shows the node's Text, the second its Name.
        Lbl_Ausgewaehlter_Knoten_dBuV_Zeit.Text = "Curve Style : " & n.Text
        Lbl_Ausgewaehlter_Knoten_Eigenschaften_dBuV_Zeit.Text = n.Name
        ' FromWin32 reads the integer as a Win32 COLORREF (0x00BBGGRR). For example, 255 gives
        ' pure red and 16711680 gives pure blue.
        Panel_Linien_Farbe_dBuV_Zeit.BackColor = ColorTranslator.FromWin32(n.Farbe_data_Node_y1)
        ' Thickness and style are used directly as list positions. Each value must lie between -1
        ' and Items.Count - 1, or setting SelectedIndex throws ArgumentOutOfRangeException.
        CbBox_Linien_Staerke_dBuV_Zeit.SelectedIndex = n.Strich_Dicke_data_Node_y1
        CbBox_Linien_Art_dBuV_Zeit.SelectedIndex = n.Strich_Art_data_Node_y1
        If Not IsNothing(n.x_data_Node_minimaler_Zeitschritt) Then
            ' A known minimum time step is formatted by wandle_Zahl_in_m_u_n_p_neu and followed by
            ' the seconds unit.
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.Text = "t step min : " & wandle_Zahl_in_m_u_n_p_neu(n.x_data_Node_minimaler_Zeitschritt) & " [s]"
        Else
            ' Without a stored step, the label shows a fixed text instead of a number.
            Lbl_Ausgewaehlter_Knoten_dBuV_Zeit_Eigenschaften.Text = "t step min : unknown"
        End If

        ' The scan table is hidden again in case it was shown, so it cannot sit over the
        ' properties panel.
        Scan_Tabelle_Panel.Visible = False

        ' The panel is made visible and then docked to fill its container.
        Knoten_Eigenschaften_Panel_Zeit.Visible = True
        Knoten_Eigenschaften_Panel_Zeit.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' Shows the limit-value line-style panel. KnotenName only sets the label; colour, thickness
    ''' and style come from aktueller_Node, so the caller must set that field to the same node
    ''' first.
    ''' </summary>
    Public Sub Eigenschaften_für_Grenzwerte(ByVal KnotenName As String)
        Lbl_Ausgewaehlter_Knoten_dBuV_Grenzwerte.Text = "Curve Style : " & KnotenName
        ' The colour is read as a Win32 COLORREF, as in the time-signal panel.
        Panel_Linien_Farbe_dBuV_Grenzwerte.BackColor = ColorTranslator.FromWin32(aktueller_Node.Farbe_data_Node_y1)
        ' The same SelectedIndex range rule applies: the values must lie between -1 and
        ' Items.Count - 1.
        CbBox_Linien_Staerke_dBuV_Grenzwerte.SelectedIndex = aktueller_Node.Strich_Dicke_data_Node_y1
        CbBox_Linien_Art_dBuV_Grenzwerte.SelectedIndex = aktueller_Node.Strich_Art_data_Node_y1

        ' Docked first and then shown; it stays visible until the next click in the tree hides it.
        Knoten_Eigenschaften_Panel_Grenzwerte.Dock = DockStyle.Fill
        Knoten_Eigenschaften_Panel_Grenzwerte.Visible = True

    End Sub


End Class
