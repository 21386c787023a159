' Handles a mouse press on the S-parameter tree. It decides which nodes count as selected and
' which panels and context-menu items the user sees. The clicked node is stored in the form field
' aktueller_Node and its Tag in Letzter_Node_Maus_Klick. Selection is tracked through two things
' only: the node colors and the Welche_Daten_wurden_Selektiert list. The TreeView's own
' SelectedNode is always reset to Nothing. A left click updates the selection and redraws the
' magnitude plot. A right click sets each item of S_Parameter_ContextMenu visible or hidden,
' depending on the node's Tag, whether it is a root, and its children or name. Both paths end by
' opening the menu at the click point.
Imports VEL3.Drawing2D_GDI_SP

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form


    '************************************Treeview Node selection***************************************
    Private Sub TreeView_S_parameter_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView_S_parameter.MouseDown

        ' GetNodeAt takes the mouse position in the tree's client coordinates. A click on empty
        ' space returns Nothing, and then the whole handler does nothing. The result goes into a
        ' form-level field, so code elsewhere in the class can see which node was clicked last.
        aktueller_Node = TreeView_S_parameter.GetNodeAt(e.X, e.Y)
        If Not IsNothing(aktueller_Node) Then
            ' ToString gives the name of the MouseButtons value, for example "Left" or "Right".
            ' That name is kept in a form-level string field.
            S_parameter_welche_Maus_Taste = e.Button.ToString
            If Not IsNothing(S_parameter_welche_Maus_Taste) Then

                ' Only the node's Tag is kept here, not the node itself. Tags such as "S", "Z",
                ' "Y", "RL", "RC", "no data" or "Zwischenknoten" tell which kind of node was
                ' clicked.
                Letzter_Node_Maus_Klick = aktueller_Node.Tag

                ' Every click starts with all main-menu items hidden. Each case below turns on
                ' only the items its node kind allows. The items are late-bound, so the lower-case
                ' visible still resolves to the Visible property. Any node kind that no case below
                ' handles keeps a menu with no visible item.
                For Each item In S_Parameter_ContextMenu.Items
                    item.visible = False
                Next

                ' All property and settings panels are hidden on every click, whatever the button
                ' or node kind. Only the steps below can bring one of them back, for example the
                ' call that shows a child node's properties.
                Knoten_Eigenschaften_Panel.Visible = False
                RLC_Model_Eigenschaften_Panel.Visible = False
                AC_Model_Eigenschaften_Panel.Visible = False
                Impedance_Model_Eigenschaften_Panel.Visible = False
                RLC_VektorFit_Settings_Panel.Visible = False
                S_Parameter_Filter_Show_Panel.Visible = False
                Filter_Data_Panel.Visible = False

                If e.Button = Windows.Forms.MouseButtons.Left Then

                    ' An intermediate node gets a special left click. All highlighting and the
                    ' selection list are cleared. The node is colored as selected but is not added
                    ' to the list. The handler then returns before redrawing the plot or opening
                    ' any menu. So after this click the list is empty even though one node looks
                    ' selected.
                    If aktueller_Node.Tag = "Zwischenknoten" Then

                        ' The helper is run once for each top-level node to clear selection colors
                        ' further down the tree. The header itself is reset to white on black
                        ' right here in this loop.
                        For Each Knoten_header In TreeView_S_parameter.Nodes
                            TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(Knoten_header)
                            Knoten_header.BackColor = System.Drawing.Color.White
                            Knoten_header.ForeColor = System.Drawing.Color.Black
                        Next

                        Welche_Daten_wurden_Selektiert.Clear()
                        aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe
                        aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe

                        ' The TreeView's built-in selection is cleared on every path. Selection
                        ' lives only in the custom colors and the list, so the control's own
                        ' highlight does not compete with them.
                        TreeView_S_parameter.SelectedNode = Nothing
                        Exit Sub

                    End If

                    ' With the Ctrl flag set, a left click toggles the node without touching other
                    ' nodes. The selected back color works as the flag. A node painted in it is
                    ' unselected and its Text is removed from the list; any other node is painted
                    ' and its Text is added. Clicking nodes "A" then "B" with Ctrl leaves both in
                    ' the list, and clicking "A" again leaves only "B". Ctrl-clicks neither redraw
                    ' the plot nor show properties.
                    If STRG_press_S_Parameter = True Then 'strg ist gedrückt worden

                        If IsNothing(aktueller_Node.Parent) Then
                            For Each Knoten In TreeView_S_parameter.Nodes
                            Next
                        End If


                        ' The test compares the current BackColor with
                        ' Knoten_Selektiert_Back_Farbe. If that color changes elsewhere while
                        ' nodes are painted, those nodes no longer count as selected here.
                        If aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe Then
                            aktueller_Node.BackColor = System.Drawing.Color.White
                            aktueller_Node.ForeColor = System.Drawing.Color.Black
                            ' Entries are matched by the node's Text, not by the node object. The
                            ' list therefore identifies data sets by their displayed names.
                            Welche_Daten_wurden_Selektiert.Remove(aktueller_Node.Text)
                        Else
                            aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe
                            aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
                            Welche_Daten_wurden_Selektiert.Add(aktueller_Node.Text)
                        End If
                        TreeView_S_parameter.SelectedNode = Nothing
                    Else

                        ' A plain left click is a single selection. All nodes are cleared, the
                        ' list is emptied, and exactly one entry is added: the clicked node's
                        ' Text.
                        For Each Knoten_header In TreeView_S_parameter.Nodes
                            TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(Knoten_header)
                            Knoten_header.BackColor = System.Drawing.Color.White
                            Knoten_header.ForeColor = System.Drawing.Color.Black
                        Next

                        Welche_Daten_wurden_Selektiert.Clear()
                        aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe
                        aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
                        Welche_Daten_wurden_Selektiert.Add(aktueller_Node.Text)
                        TreeView_S_parameter.SelectedNode = Nothing


                        ' The wait cursor covers the property display and the redraw below. Both
                        ' may take time on large data sets. It is set back to the default once
                        ' drawing has finished.
                        Cursor.Current = Cursors.WaitCursor

                        ' A child node shows its own properties. A root node instead paints all of
                        ' its direct children in the selected colors. Those children are only
                        ' colored and are not added to the list. Clicking root "A" with children
                        ' "A1" and "A2" leaves the list holding just "A".
                        If Not IsNothing(aktueller_Node.Parent) Then
                            Eigenschaften_eines_Knotens_Anzeigen(aktueller_Node)
                        Else

                            ' The root is assigned to a My_S_Parameter_Node variable, and each
                            ' child is cast to that type in the loop. Every node in this tree is
                            ' expected to be of that class; a child of another type fails the
                            ' cast.
                            Dim Header_Node As My_S_Parameter_Node
                            Header_Node = aktueller_Node

                            For Each Knoten As My_S_Parameter_Node In Header_Node.Nodes
                                Knoten.BackColor = Knoten_Selektiert_Back_Farbe
                                Knoten.ForeColor = Knoten_Selektiert_Fore_Farbe
                            Next

                            ' The panel is shown and then hidden again straight away. So for any
                            ' root that does not read "no data", the net state of the filter panel
                            ' stays hidden.
                            If aktueller_Node.Text <> "no data" Then
                                S_Parameter_Filter_Show_Panel.Visible = True
                                S_Parameter_Filter_Show_Panel.Visible = False
                            End If

                        End If

                        ' The magnitude picture box is redrawn from all loaded S-parameter data,
                        ' with the second argument False. This happens after the list and colors
                        ' are updated, so the drawing sees the new selection.
                        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)

                        Cursor.Current = Cursors.Default
                        ' The UI thread is held for 50 ms after the cursor is reset, before the
                        ' menu code runs.
                        Threading.Thread.Sleep(50)      ' Da Explorer eingefroren werden kann !! Der kuckt im was im Hintergrund ) luschtig!
                    End If


                    ' The text is compared with "für RLC Fitting", which is not the same text as
                    ' "RLC Fitting" tested in the right-click part. In this case the main menu is
                    ' hidden again before it is shown.
                    If aktueller_Node.Knoten_Menue_Anzeige = "für RLC Fitting" Then
                        For Each item In S_Parameter_ContextMenu.Items
                            item.visible = False
                        Next
                    End If

                    ' On a left click the main menu opens at the click point, with whatever item
                    ' visibility has been set so far in this call. The menu is opened a second
                    ' time at the end of the handler.
                    S_Parameter_ContextMenu.Show(TreeView_S_parameter, e.X, e.Y)



                Else

                    ' Any button other than Left runs this branch. The selection colors under each
                    ' top-level node are cleared and the clicked node is highlighted. Unlike the
                    ' left-click paths, this branch does not reset the header colors and does not
                    ' change the selection list. Data chosen before a right click therefore stays
                    ' in the list.
                    For Each Knoten_header In TreeView_S_parameter.Nodes
                        TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(Knoten_header)
                    Next

                    aktueller_Node.BackColor = Knoten_Selektiert_Back_Farbe
                    aktueller_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
                    TreeView_S_parameter.SelectedNode = Nothing
                End If

                ' The cases below are checked one after another, not as an If/ElseIf chain. A
                ' later block can override visibility set by an earlier one for the same Tag, as
                ' happens for "no data".
                If e.Button = Windows.Forms.MouseButtons.Right Then

                    ' "just for view" nodes use their own context menu. The handler returns here,
                    ' so the main menu is not opened for them.
                    If aktueller_Node.Tag = "just for view" Then  'extra Kontextmenu
                        ContextMenuStrip_just_for_view.Visible = True
                        ContextMenuStrip_just_for_view.Show(TreeView_S_parameter, e.X, e.Y)
                        Exit Sub
                    End If


                    ' For a node without data, only delete-type and loading items stay reachable:
                    ' 0, 5, 6, 9 and 10. Items 32 and 33 are hidden here, but a second "no data"
                    ' block further down sets them visible, and that later setting wins.
                    If aktueller_Node.Tag = "no data" Then   'extra für S-Para  - KEIN DATENNODE
                        S_Parameter_ContextMenu.Items(0).Visible = True
                        S_Parameter_ContextMenu.Items(1).Visible = False
                        S_Parameter_ContextMenu.Items(2).Visible = False
                        S_Parameter_ContextMenu.Items(3).Visible = False
                        S_Parameter_ContextMenu.Items(4).Visible = False

                        S_Parameter_ContextMenu.Items(5).Visible = True
                        S_Parameter_ContextMenu.Items(6).Visible = True
                        S_Parameter_ContextMenu.Items(7).Visible = False
                        S_Parameter_ContextMenu.Items(8).Visible = False
                        S_Parameter_ContextMenu.Items(9).Visible = True
                        S_Parameter_ContextMenu.Items(10).Visible = True
                        S_Parameter_ContextMenu.Items(11).Visible = False
                        S_Parameter_ContextMenu.Items(12).Visible = False

                        S_Parameter_ContextMenu.Items(13).Visible = False  ' root node
                        S_Parameter_ContextMenu.Items(14).Visible = False
                        S_Parameter_ContextMenu.Items(15).Visible = False
                        S_Parameter_ContextMenu.Items(16).Visible = False

                        S_Parameter_ContextMenu.Items(17).Visible = False  ' Vektorfit
                        S_Parameter_ContextMenu.Items(18).Visible = False
                        S_Parameter_ContextMenu.Items(19).Visible = False
                        S_Parameter_ContextMenu.Items(20).Visible = False
                        S_Parameter_ContextMenu.Items(21).Visible = False
                        S_Parameter_ContextMenu.Items(22).Visible = False

                        S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                        S_Parameter_ContextMenu.Items(24).Visible = False
                        S_Parameter_ContextMenu.Items(25).Visible = False
                        S_Parameter_ContextMenu.Items(26).Visible = False

                        S_Parameter_ContextMenu.Items(27).Visible = False
                        S_Parameter_ContextMenu.Items(28).Visible = False
                        S_Parameter_ContextMenu.Items(29).Visible = False
                        S_Parameter_ContextMenu.Items(30).Visible = False
                        S_Parameter_ContextMenu.Items(31).Visible = False
                        S_Parameter_ContextMenu.Items(32).Visible = False
                        S_Parameter_ContextMenu.Items(33).Visible = False
                    End If


                    ' Only a root "S" node gets items here. A child node tagged "S" keeps the
                    ' all-hidden state from the top of the handler.
                    If aktueller_Node.Tag = "S" Then   'extra für S-Para 

                        If IsNothing(aktueller_Node.Parent) Then ' das bin ich
                            S_Parameter_ContextMenu.Items(0).Visible = True
                            S_Parameter_ContextMenu.Items(1).Visible = True
                            S_Parameter_ContextMenu.Items(2).Visible = False
                            S_Parameter_ContextMenu.Items(3).Visible = False
                            S_Parameter_ContextMenu.Items(4).Visible = False

                            S_Parameter_ContextMenu.Items(5).Visible = True
                            S_Parameter_ContextMenu.Items(6).Visible = True
                            S_Parameter_ContextMenu.Items(7).Visible = False
                            S_Parameter_ContextMenu.Items(8).Visible = False
                            S_Parameter_ContextMenu.Items(9).Visible = True
                            S_Parameter_ContextMenu.Items(10).Visible = False
                            S_Parameter_ContextMenu.Items(11).Visible = False
                            S_Parameter_ContextMenu.Items(12).Visible = False
                            S_Parameter_ContextMenu.Items(13).Visible = True
                            S_Parameter_ContextMenu.Items(14).Visible = True

                            S_Parameter_ContextMenu.Items(15).Visible = False  ' root node
                            S_Parameter_ContextMenu.Items(16).Visible = False

                            S_Parameter_ContextMenu.Items(17).Visible = True  ' Vektorfit
                            S_Parameter_ContextMenu.Items(18).Visible = False
                            S_Parameter_ContextMenu.Items(19).Visible = True
                            S_Parameter_ContextMenu.Items(20).Visible = True
                            S_Parameter_ContextMenu.Items(21).Visible = True
                            S_Parameter_ContextMenu.Items(22).Visible = True

                            S_Parameter_ContextMenu.Items(23).Visible = True  'RLC Fit
                            S_Parameter_ContextMenu.Items(24).Visible = True
                            S_Parameter_ContextMenu.Items(25).Visible = True
                            S_Parameter_ContextMenu.Items(26).Visible = True

                            S_Parameter_ContextMenu.Items(27).Visible = True
                            S_Parameter_ContextMenu.Items(28).Visible = True

                            ' GetNodeCount(False) counts only the direct children. Item 28 is
                            ' enabled only when the root holds exactly one child. With three
                            ' children, for example, it stays visible but greyed out.
                            If aktueller_Node.GetNodeCount(False) = 1 Then
                                S_Parameter_ContextMenu.Items(28).Enabled = True
                            Else
                                S_Parameter_ContextMenu.Items(28).Enabled = False
                            End If

                            S_Parameter_ContextMenu.Items(29).Visible = True

                            S_Parameter_ContextMenu.Items(30).Visible = False
                            S_Parameter_ContextMenu.Items(31).Visible = False

                            S_Parameter_ContextMenu.Items(32).Visible = True   ' Nodes auf Aktive Setzen und Savemodus
                            S_Parameter_ContextMenu.Items(33).Visible = True
                        End If

                    End If

                    'extra für Z Para 
                    If aktueller_Node.Tag = "Z" Then

                        ' The Z case starts again from an all-hidden main menu. Only the items set
                        ' below appear, and a Z child node ends with no visible main-menu item.
                        For i As Integer = 0 To S_Parameter_ContextMenu.Items.Count - 1
                            S_Parameter_ContextMenu.Items(i).Visible = False
                        Next

                        If IsNothing(aktueller_Node.Parent) Then ' das bin ich

                            ' InStr returns the 1-based position of "Fit", or 0 if it is not
                            ' found. A nonzero value counts as True. If the first child's text is
                            ' "Fit 1", InStr gives 1, and only delete plus items 32 and 33 are
                            ' offered. Otherwise the larger recalculate and show-fit set appears.
                            ' The root must have at least one child, because FirstNode is read
                            ' directly.
                            If InStr(aktueller_Node.FirstNode.Text, "Fit") Then
                                ' nur daten löschen
                                S_Parameter_ContextMenu.Items(0).Visible = True     ' daten löschen
                                S_Parameter_ContextMenu.Items(1).Visible = False
                                S_Parameter_ContextMenu.Items(2).Visible = False
                                S_Parameter_ContextMenu.Items(3).Visible = False
                                S_Parameter_ContextMenu.Items(4).Visible = False

                                S_Parameter_ContextMenu.Items(5).Visible = False
                                S_Parameter_ContextMenu.Items(6).Visible = False
                                S_Parameter_ContextMenu.Items(7).Visible = False
                                S_Parameter_ContextMenu.Items(8).Visible = False
                                S_Parameter_ContextMenu.Items(9).Visible = False
                                S_Parameter_ContextMenu.Items(10).Visible = False
                                S_Parameter_ContextMenu.Items(11).Visible = False
                                S_Parameter_ContextMenu.Items(12).Visible = False

                                S_Parameter_ContextMenu.Items(13).Visible = False
                                S_Parameter_ContextMenu.Items(14).Visible = False
                                S_Parameter_ContextMenu.Items(15).Visible = False
                                S_Parameter_ContextMenu.Items(16).Visible = False

                                S_Parameter_ContextMenu.Items(17).Visible = False  ' Vektorfit
                                S_Parameter_ContextMenu.Items(18).Visible = False
                                S_Parameter_ContextMenu.Items(19).Visible = False
                                S_Parameter_ContextMenu.Items(20).Visible = False
                                S_Parameter_ContextMenu.Items(21).Visible = False
                                S_Parameter_ContextMenu.Items(22).Visible = False

                                S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                                S_Parameter_ContextMenu.Items(24).Visible = False
                                S_Parameter_ContextMenu.Items(25).Visible = False
                                S_Parameter_ContextMenu.Items(26).Visible = False

                                S_Parameter_ContextMenu.Items(27).Visible = False
                                S_Parameter_ContextMenu.Items(28).Visible = False
                                S_Parameter_ContextMenu.Items(29).Visible = False
                                S_Parameter_ContextMenu.Items(30).Visible = False
                                S_Parameter_ContextMenu.Items(31).Visible = False

                                S_Parameter_ContextMenu.Items(32).Visible = True   ' Nodes auf Aktive Setzen und Savemodus
                                S_Parameter_ContextMenu.Items(33).Visible = True
                            Else

                                S_Parameter_ContextMenu.Items(0).Visible = True    ' daten löschen
                                S_Parameter_ContextMenu.Items(1).Visible = True    ' daten neu berechnen
                                S_Parameter_ContextMenu.Items(2).Visible = False
                                S_Parameter_ContextMenu.Items(3).Visible = False
                                S_Parameter_ContextMenu.Items(4).Visible = False

                                S_Parameter_ContextMenu.Items(5).Visible = False
                                S_Parameter_ContextMenu.Items(6).Visible = False
                                S_Parameter_ContextMenu.Items(7).Visible = False
                                S_Parameter_ContextMenu.Items(8).Visible = False
                                S_Parameter_ContextMenu.Items(9).Visible = False
                                S_Parameter_ContextMenu.Items(10).Visible = False
                                S_Parameter_ContextMenu.Items(11).Visible = True
                                S_Parameter_ContextMenu.Items(12).Visible = False
                                S_Parameter_ContextMenu.Items(13).Visible = True    ' ShowFitinList ein
                                S_Parameter_ContextMenu.Items(14).Visible = True    ' ShowFitinList aus
                                S_Parameter_ContextMenu.Items(15).Visible = False
                                S_Parameter_ContextMenu.Items(16).Visible = False
                                S_Parameter_ContextMenu.Items(17).Visible = True
                                S_Parameter_ContextMenu.Items(18).Visible = True
                                S_Parameter_ContextMenu.Items(19).Visible = False
                                S_Parameter_ContextMenu.Items(20).Visible = False
                                S_Parameter_ContextMenu.Items(21).Visible = False
                                S_Parameter_ContextMenu.Items(22).Visible = False

                                S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                                S_Parameter_ContextMenu.Items(24).Visible = False
                                S_Parameter_ContextMenu.Items(25).Visible = False
                                S_Parameter_ContextMenu.Items(26).Visible = False


                                S_Parameter_ContextMenu.Items(27).Visible = False
                                S_Parameter_ContextMenu.Items(28).Visible = False
                                S_Parameter_ContextMenu.Items(29).Visible = False
                                S_Parameter_ContextMenu.Items(30).Visible = False
                                S_Parameter_ContextMenu.Items(31).Visible = False

                                S_Parameter_ContextMenu.Items(32).Visible = True   ' Nodes auf Aktive Setzen und Savemodus
                                S_Parameter_ContextMenu.Items(33).Visible = True
                            End If
                        Else
                            ' InStr returning 0 means the node's Name does not contain
                            ' "Z_orginal". Only such child nodes can get the result sub-menu;
                            ' child nodes whose names contain it get no sub-menu.
                            If InStr(aktueller_Node.Name, "Z_orginal") = 0 Then
                                For i As Integer = 0 To S_Parameter_ContextMenu_UnterKnoten.Items.Count - 1
                                    S_Parameter_ContextMenu_UnterKnoten.Items(i).Visible = False
                                Next

                                ' The sub-menu is shown with just item 5 visible, since all its
                                ' items were hidden above. ContextMenuStrip.Show does not block.
                                ' The node's info text is therefore copied into Show_String_Array
                                ' right after the menu opens, and that happens before any click on
                                ' the item is handled.
                                If Not IsNothing(aktueller_Node.Info_Text_Node) Then  ' kontext menu des results anzezigen
                                    S_Parameter_ContextMenu_UnterKnoten.Items(5).Visible = True
                                    S_Parameter_ContextMenu_UnterKnoten.Show(TreeView_S_parameter, e.X, e.Y)
                                    Show_String_Array = aktueller_Node.Info_Text_Node
                                End If
                            End If
                        End If

                    End If

                    'extra für Y Para 
                    If aktueller_Node.Tag = "Y" Then

                        ' The Y case follows the Z root rules. One difference is that item 27 is
                        ' also visible when the first child's text does not contain "Fit". A Y
                        ' child node gets no sub-menu and keeps an all-hidden main menu.
                        For i As Integer = 0 To S_Parameter_ContextMenu.Items.Count - 1
                            S_Parameter_ContextMenu.Items(i).Visible = False
                        Next

                        If IsNothing(aktueller_Node.Parent) Then ' das bin ich

                            If InStr(aktueller_Node.FirstNode.Text, "Fit") Then
                                ' nur daten löschen
                                S_Parameter_ContextMenu.Items(0).Visible = True     ' daten löschen
                                S_Parameter_ContextMenu.Items(1).Visible = False
                                S_Parameter_ContextMenu.Items(2).Visible = False
                                S_Parameter_ContextMenu.Items(3).Visible = False
                                S_Parameter_ContextMenu.Items(4).Visible = False

                                S_Parameter_ContextMenu.Items(5).Visible = False
                                S_Parameter_ContextMenu.Items(6).Visible = False
                                S_Parameter_ContextMenu.Items(7).Visible = False
                                S_Parameter_ContextMenu.Items(8).Visible = False
                                S_Parameter_ContextMenu.Items(9).Visible = False
                                S_Parameter_ContextMenu.Items(10).Visible = False
                                S_Parameter_ContextMenu.Items(11).Visible = False
                                S_Parameter_ContextMenu.Items(12).Visible = False

                                S_Parameter_ContextMenu.Items(13).Visible = False
                                S_Parameter_ContextMenu.Items(14).Visible = False
                                S_Parameter_ContextMenu.Items(15).Visible = False
                                S_Parameter_ContextMenu.Items(16).Visible = False

                                S_Parameter_ContextMenu.Items(17).Visible = False  ' Vektorfit
                                S_Parameter_ContextMenu.Items(18).Visible = False
                                S_Parameter_ContextMenu.Items(19).Visible = False
                                S_Parameter_ContextMenu.Items(20).Visible = False
                                S_Parameter_ContextMenu.Items(21).Visible = False
                                S_Parameter_ContextMenu.Items(22).Visible = False

                                S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                                S_Parameter_ContextMenu.Items(24).Visible = False
                                S_Parameter_ContextMenu.Items(25).Visible = False
                                S_Parameter_ContextMenu.Items(26).Visible = False

                                S_Parameter_ContextMenu.Items(27).Visible = False
                                S_Parameter_ContextMenu.Items(28).Visible = False
                                S_Parameter_ContextMenu.Items(29).Visible = False
                                S_Parameter_ContextMenu.Items(30).Visible = False
                                S_Parameter_ContextMenu.Items(31).Visible = False

                                S_Parameter_ContextMenu.Items(32).Visible = True   ' Nodes auf Aktive Setzen und Savemodus
                                S_Parameter_ContextMenu.Items(33).Visible = True
                            Else

                                S_Parameter_ContextMenu.Items(0).Visible = True    ' daten löschen
                                S_Parameter_ContextMenu.Items(1).Visible = True    ' daten neu berechnen
                                S_Parameter_ContextMenu.Items(2).Visible = False
                                S_Parameter_ContextMenu.Items(3).Visible = False
                                S_Parameter_ContextMenu.Items(4).Visible = False

                                S_Parameter_ContextMenu.Items(5).Visible = False
                                S_Parameter_ContextMenu.Items(6).Visible = False
                                S_Parameter_ContextMenu.Items(7).Visible = False
                                S_Parameter_ContextMenu.Items(8).Visible = False
                                S_Parameter_ContextMenu.Items(9).Visible = False
                                S_Parameter_ContextMenu.Items(10).Visible = False
                                S_Parameter_ContextMenu.Items(11).Visible = True
                                S_Parameter_ContextMenu.Items(12).Visible = False
                                S_Parameter_ContextMenu.Items(13).Visible = True    ' ShowFitinList ein
                                S_Parameter_ContextMenu.Items(14).Visible = True    ' ShowFitinList aus
                                S_Parameter_ContextMenu.Items(15).Visible = False
                                S_Parameter_ContextMenu.Items(16).Visible = False
                                S_Parameter_ContextMenu.Items(17).Visible = True
                                S_Parameter_ContextMenu.Items(18).Visible = True
                                S_Parameter_ContextMenu.Items(19).Visible = False
                                S_Parameter_ContextMenu.Items(20).Visible = False
                                S_Parameter_ContextMenu.Items(21).Visible = False
                                S_Parameter_ContextMenu.Items(22).Visible = False

                                S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                                S_Parameter_ContextMenu.Items(24).Visible = False
                                S_Parameter_ContextMenu.Items(25).Visible = False
                                S_Parameter_ContextMenu.Items(26).Visible = False

                                S_Parameter_ContextMenu.Items(27).Visible = True
                                S_Parameter_ContextMenu.Items(28).Visible = False
                                S_Parameter_ContextMenu.Items(29).Visible = False
                                S_Parameter_ContextMenu.Items(30).Visible = False
                                S_Parameter_ContextMenu.Items(31).Visible = False

                                S_Parameter_ContextMenu.Items(32).Visible = True   ' Nodes auf Aktive Setzen und Savemodus
                                S_Parameter_ContextMenu.Items(33).Visible = True
                            End If
                        End If

                    End If

                    ' This check uses the node's Knoten_Menue_Anzeige, not its Tag, so it can
                    ' apply on top of any Tag case above. Only item 4 of the sub-menu is made
                    ' visible before it opens. The main menu still opens afterwards at the end of
                    ' the handler.
                    If aktueller_Node.Knoten_Menue_Anzeige = "RLC Fitting" Then  'extra für extras
                        For i As Integer = 0 To S_Parameter_ContextMenu_UnterKnoten.Items.Count - 1
                            S_Parameter_ContextMenu_UnterKnoten.Items(i).Visible = False
                        Next

                        S_Parameter_ContextMenu_UnterKnoten.Items(4).Visible = True  'RLC Fit
                        S_Parameter_ContextMenu_UnterKnoten.Show(TreeView_S_parameter, e.X, e.Y)

                    End If


                    ' This runs after the Z and Y cases and repeats the earlier "no data"
                    ' settings, except that items 32 and 33 become visible. Being last, it decides
                    ' the final state: a "no data" node shows 0, 5, 6, 9, 10, 32 and 33.
                    If aktueller_Node.Tag = "no data" Then    'extra für S-Para - KEIN DATENNODE
                        S_Parameter_ContextMenu.Items(0).Visible = True
                        S_Parameter_ContextMenu.Items(1).Visible = False
                        S_Parameter_ContextMenu.Items(2).Visible = False
                        S_Parameter_ContextMenu.Items(3).Visible = False
                        S_Parameter_ContextMenu.Items(4).Visible = False

                        S_Parameter_ContextMenu.Items(5).Visible = True
                        S_Parameter_ContextMenu.Items(6).Visible = True
                        S_Parameter_ContextMenu.Items(7).Visible = False
                        S_Parameter_ContextMenu.Items(8).Visible = False
                        S_Parameter_ContextMenu.Items(9).Visible = True
                        S_Parameter_ContextMenu.Items(10).Visible = True
                        S_Parameter_ContextMenu.Items(11).Visible = False
                        S_Parameter_ContextMenu.Items(12).Visible = False


                        S_Parameter_ContextMenu.Items(13).Visible = False  ' root node
                        S_Parameter_ContextMenu.Items(14).Visible = False
                        S_Parameter_ContextMenu.Items(15).Visible = False
                        S_Parameter_ContextMenu.Items(16).Visible = False

                        S_Parameter_ContextMenu.Items(17).Visible = False  ' Vektorfit
                        S_Parameter_ContextMenu.Items(18).Visible = False
                        S_Parameter_ContextMenu.Items(19).Visible = False
                        S_Parameter_ContextMenu.Items(20).Visible = False
                        S_Parameter_ContextMenu.Items(21).Visible = False
                        S_Parameter_ContextMenu.Items(22).Visible = False

                        S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                        S_Parameter_ContextMenu.Items(24).Visible = False
                        S_Parameter_ContextMenu.Items(25).Visible = False
                        S_Parameter_ContextMenu.Items(26).Visible = False

                        S_Parameter_ContextMenu.Items(27).Visible = False
                        S_Parameter_ContextMenu.Items(28).Visible = False
                        S_Parameter_ContextMenu.Items(29).Visible = False
                        S_Parameter_ContextMenu.Items(30).Visible = False
                        S_Parameter_ContextMenu.Items(31).Visible = False
                        S_Parameter_ContextMenu.Items(32).Visible = True
                        S_Parameter_ContextMenu.Items(33).Visible = True
                    End If


                    ' An "RL" root offers only delete (item 0) plus items 32 and 33. An "RL" child
                    ' node has every main-menu item hidden.
                    If aktueller_Node.Tag = "RL" Then    'extra für R L  TUT
                        For i As Integer = 0 To S_Parameter_ContextMenu.Items.Count - 1
                            S_Parameter_ContextMenu.Items(i).Visible = False
                        Next

                        If IsNothing(aktueller_Node.Parent) Then
                            S_Parameter_ContextMenu.Items(0).Visible = True

                            S_Parameter_ContextMenu.Items(1).Visible = False
                            S_Parameter_ContextMenu.Items(2).Visible = False
                            S_Parameter_ContextMenu.Items(3).Visible = False
                            S_Parameter_ContextMenu.Items(4).Visible = False

                            S_Parameter_ContextMenu.Items(5).Visible = False
                            S_Parameter_ContextMenu.Items(6).Visible = False
                            S_Parameter_ContextMenu.Items(7).Visible = False
                            S_Parameter_ContextMenu.Items(8).Visible = False
                            S_Parameter_ContextMenu.Items(9).Visible = False
                            S_Parameter_ContextMenu.Items(10).Visible = False
                            S_Parameter_ContextMenu.Items(11).Visible = False
                            S_Parameter_ContextMenu.Items(12).Visible = False

                            S_Parameter_ContextMenu.Items(13).Visible = False
                            S_Parameter_ContextMenu.Items(14).Visible = False
                            S_Parameter_ContextMenu.Items(15).Visible = False
                            S_Parameter_ContextMenu.Items(16).Visible = False

                            S_Parameter_ContextMenu.Items(17).Visible = False  ' Vektorfit
                            S_Parameter_ContextMenu.Items(18).Visible = False
                            S_Parameter_ContextMenu.Items(19).Visible = False
                            S_Parameter_ContextMenu.Items(20).Visible = False
                            S_Parameter_ContextMenu.Items(21).Visible = False
                            S_Parameter_ContextMenu.Items(22).Visible = False

                            S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                            S_Parameter_ContextMenu.Items(24).Visible = False
                            S_Parameter_ContextMenu.Items(25).Visible = False
                            S_Parameter_ContextMenu.Items(26).Visible = False


                            S_Parameter_ContextMenu.Items(27).Visible = False
                            S_Parameter_ContextMenu.Items(28).Visible = False
                            S_Parameter_ContextMenu.Items(29).Visible = False
                            S_Parameter_ContextMenu.Items(30).Visible = False
                            S_Parameter_ContextMenu.Items(31).Visible = False

                            S_Parameter_ContextMenu.Items(32).Visible = True   ' Nodes auf Aktive Setzen und Savemodus
                            S_Parameter_ContextMenu.Items(33).Visible = True

                        End If
                    End If


                    ' "RC" nodes follow the same rule as "RL": the root shows items 0, 32 and 33,
                    ' and a child shows none.
                    If aktueller_Node.Tag = "RC" Then    'extra für R C  TUT
                        For i As Integer = 0 To S_Parameter_ContextMenu.Items.Count - 1
                            S_Parameter_ContextMenu.Items(i).Visible = False
                        Next

                        If IsNothing(aktueller_Node.Parent) Then
                            S_Parameter_ContextMenu.Items(0).Visible = True

                            S_Parameter_ContextMenu.Items(1).Visible = False
                            S_Parameter_ContextMenu.Items(2).Visible = False
                            S_Parameter_ContextMenu.Items(3).Visible = False
                            S_Parameter_ContextMenu.Items(4).Visible = False


                            S_Parameter_ContextMenu.Items(5).Visible = False
                            S_Parameter_ContextMenu.Items(6).Visible = False
                            S_Parameter_ContextMenu.Items(7).Visible = False
                            S_Parameter_ContextMenu.Items(8).Visible = False
                            S_Parameter_ContextMenu.Items(9).Visible = False
                            S_Parameter_ContextMenu.Items(10).Visible = False
                            S_Parameter_ContextMenu.Items(11).Visible = False
                            S_Parameter_ContextMenu.Items(12).Visible = False

                            S_Parameter_ContextMenu.Items(13).Visible = False
                            S_Parameter_ContextMenu.Items(14).Visible = False
                            S_Parameter_ContextMenu.Items(15).Visible = False
                            S_Parameter_ContextMenu.Items(16).Visible = False


                            S_Parameter_ContextMenu.Items(17).Visible = False  ' Vektorfit
                            S_Parameter_ContextMenu.Items(18).Visible = False
                            S_Parameter_ContextMenu.Items(19).Visible = False
                            S_Parameter_ContextMenu.Items(20).Visible = False
                            S_Parameter_ContextMenu.Items(21).Visible = False
                            S_Parameter_ContextMenu.Items(22).Visible = False

                            S_Parameter_ContextMenu.Items(23).Visible = False  'RLC Fit
                            S_Parameter_ContextMenu.Items(24).Visible = False
                            S_Parameter_ContextMenu.Items(25).Visible = False
                            S_Parameter_ContextMenu.Items(26).Visible = False


                            S_Parameter_ContextMenu.Items(27).Visible = False
                            S_Parameter_ContextMenu.Items(28).Visible = False
                            S_Parameter_ContextMenu.Items(29).Visible = False
                            S_Parameter_ContextMenu.Items(30).Visible = False
                            S_Parameter_ContextMenu.Items(31).Visible = False

                            S_Parameter_ContextMenu.Items(32).Visible = True   ' Nodes auf Aktive Setzen und Savemodus
                            S_Parameter_ContextMenu.Items(33).Visible = True

                        End If
                    End If

                End If

                ' Every path that did not return early opens the main menu here at the click
                ' point. This covers left, right and other buttons, and uses the visibility set in
                ' this call. A left click has already opened the same menu once above.
                S_Parameter_ContextMenu.Show(TreeView_S_parameter, e.X, e.Y)

            End If
        End If


    End Sub

End Class
