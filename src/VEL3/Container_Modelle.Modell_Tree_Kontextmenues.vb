Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for a click in the model tree. Every detail panel is hidden first, so at most
    ''' the panel of the clicked model type remains. The type string must match a Case label
    ''' exactly; otherwise only the hiding and colouring take place.
    ''' </summary>
    Sub Navigation_durch_den_Modell_Tree(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' die Eigenschaften eines Knotens anzeigen
        ' zwischenspeichern des aktuell ausgewählten Knotens im Treeview .. es kann jetzt foer alle aktuellen KNoten im Case rechts oder links Funktionen ausgefüt werden
        ' Maustaste_links_oder_Rechts ... <MouseButtons>

        aktueller_Node_nach_Maus_click_auf_TreeView = n
        Dim Hauptknoten_Typ As String = ermittle_Hauptknoten(n)

        Modelle_Kondensator_Panel.Visible = False
        Modelle_Induktivitaet_Panel.Visible = False
        Inductor_Geometrie_Daten_Panel.Visible = False
        Inductor_Panel.Visible = False
        Modell_Knoten_Eigenschaften_Panel.Visible = False
        Modelle_Dioden_Panel.Visible = False
        Modelle_Controller_Panel.Visible = False
        Modelle_E_Motor_Panel.Visible = False
        Modelle_TransistorMOSFET_Panel.Visible = False
        Modelle_TransistorIGBT_Panel.Visible = False
        Modelle_IBIS_Panel.Visible = False

        ' Clicking a root clears the highlight of all root nodes before this one is coloured, so
        ' only one root stays highlighted.
        If IsNothing(n.Parent) Then
            ' ist ein Haupknoten
            ' alle anderen Selektierungen löschen
            Loesche_im_Treeview_Modelle_alle_Haupt_Nodes()

        End If
        ' Colouring happens before the licence check, so an unlicensed node still shows as
        ' selected.
        n.BackColor = Knoten_Selektiert_Back_Farbe
        n.ForeColor = Knoten_Selektiert_Fore_Farbe

        Select Case Hauptknoten_Typ

            ' Capacitor and inductor panels are made visible before their licence check and stay
            ' visible when it fails. The other types show their panel only inside the menu build,
            ' after the check passes.
            Case "Capacitor"
                ' Wenn ein Kondensator ausgewählt ist gekommen
                Modelle_Kondensator_Panel.Visible = True
                ' Each model type has its own licence flag, Funktion_Modelle1 to 8 in Case order.
                ' On failure Exit Sub skips the menu build and any context menu for this click.
                If Not Funktion_Modelle1 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Kondensator_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)

            Case "Inductor / Ferrit Core"

                '[der Inductor wird jetzt in einem neuen TreeView dargestellt ( TreeView_Modelle_parameter )]
                Modelle_Induktivitaet_Panel.Visible = True
                Inductor_Geometrie_Daten_Panel.Visible = True
                Modelle_Kondensator_Panel.Visible = False
                If Not Funktion_Modelle2 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                induktor_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)

            Case "Diode"
                If Not Funktion_Modelle3 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Diode_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)

            Case "Transistor MosFet"
                If Not Funktion_Modelle4 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Transistor_MosFet_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)

            Case "Transistor IGBT"
                If Not Funktion_Modelle5 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Transistor_IGBT_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)

            Case "Controller"
                If Not Funktion_Modelle6 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Controller_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)

            Case "Electric Motor"
                If Not Funktion_Modelle7 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Motor_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)


            Case "IBIS"
                If Not Funktion_Modelle8 Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                IBIS_Menue_Aufbauen(n, Maustaste_links_oder_Rechts, Mausposition_x, Mausposition_y)

        End Select


    End Sub
    Sub induktor_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Aufgrund einer links oder Rechts Überfahrung oder click auf den Tree_View_Modell werden hier nur die visibility Befehle angesteuert
        Kondensator_Panel.Visible = False

        ' This holds the same reference as n. It is used in the Ctrl branch to uncolour the
        ' clicked node.
        Dim _Modell_FahnenEigenschaftsNode As My_Modelle_Node = n

        If IsNothing(n) Then
            Exit Sub
        End If

        ' All three panels fill the same area. Visible decides which of them show, and
        ' BringToFront in this order leaves the last visible one raised on top.
        Modelle_Induktivitaet_Panel.Dock = DockStyle.Fill
        Modelle_Induktivitaet_Panel.Visible = True
        Modelle_Induktivitaet_Panel.BringToFront()

        Inductor_Geometrie_Daten_Panel.Dock = DockStyle.Fill
        Inductor_Geometrie_Daten_Panel.Visible = False
        Inductor_Geometrie_Daten_Panel.BringToFront()

        Modell_Knoten_Eigenschaften_Panel.Dock = DockStyle.Fill
        Modell_Knoten_Eigenschaften_Panel.Visible = False
        Modell_Knoten_Eigenschaften_Panel.BringToFront()

        ' Suche nach allen Knoten mit Selektierung
        Dim lauf As Integer
        ' Es handelt sich um den Haupt Knoten ??
        If IsNothing(n.Parent) Then

            ' Maustaste_links_oder_Rechts is typed Object, so this comparison with
            ' MouseButtons.Right is resolved at run time.
            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
                ' Context items are addressed by position only, and the trailing labels are not
                ' checked against them. Inserting or reordering items in Induktor_ContextMenuStrip
                ' changes which entries these lines show. A right-click on the root hides every
                ' item and returns without opening the menu.
                Induktor_ContextMenuStrip.Items(0).Visible = False ' "Add new Branch"
                Induktor_ContextMenuStrip.Items(1).Visible = False ' "delete Branch"
                Induktor_ContextMenuStrip.Items(2).Visible = False '  'Eigenschaften anzeigen
                Induktor_ContextMenuStrip.Items(3).Visible = False ' "Add dynamic Geometry"
                Induktor_ContextMenuStrip.Items(4).Visible = False ' "Add new Frequency Point"
                Induktor_ContextMenuStrip.Items(5).Visible = False '  "delete selected Frequency Point"
                Induktor_ContextMenuStrip.Items(6).Visible = False ' "delete selected Inductor"
                Exit Sub
            End If

            ' Komplette Selektierung aller eventuelle selektierten Nodes untersuchen und löschen
            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(n.Parent)

            Modelle_Induktivitaet_Panel.Dock = DockStyle.Fill
            Modelle_Induktivitaet_Panel.Visible = True
            Modelle_Induktivitaet_Panel.BringToFront()

            Inductor_Geometrie_Daten_Panel.Dock = DockStyle.Fill
            Inductor_Geometrie_Daten_Panel.Visible = False
            Inductor_Geometrie_Daten_Panel.BringToFront()


            zeichne_alle_Unterknoten_bei_einer_Induktivitaet = True
            Darstellung_der_Induktivitaetendaten_Register_RLC_Model(n)
        End If

        ' Es handelt sich um einen 1 Level Knoten (Impedanz usw.)
        If n.Level = 1 Then

            Loesche_im_Treeview_Modelle_alle_Haupt_Nodes()
            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
                Induktor_ContextMenuStrip.Items(0).Visible = False ' "Add new Branch"
                Induktor_ContextMenuStrip.Items(1).Visible = False ' "delete Branch"
                Induktor_ContextMenuStrip.Items(2).Visible = False '  'Eigenschaften anzeigen
                Induktor_ContextMenuStrip.Items(3).Visible = False ' "Add dynamic Geometry"
                Induktor_ContextMenuStrip.Items(4).Visible = False ' "Add new Frequency Point"
                Induktor_ContextMenuStrip.Items(5).Visible = False '  "delete selected Frequency Point"
                ' On a level-1 node only the delete entry is offered.
                Induktor_ContextMenuStrip.Items(6).Visible = True ' "delete selected Inductor"

                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                ' TreeView_Modelle_parameter is the reference control for the position, so x and y
                ' must be client coordinates of that tree.
                Induktor_ContextMenuStrip.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
            Else


                ' Komplette Selektierung aller eventuelle selektierten Nodes untersuchen und löschen
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent)

                If Not STRG_press_Modelle Then
                    aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                    aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                    ' Es handelt sich um einen 1 Level Knoten  Impedanz
                    If aktueller_Node_nach_Maus_click_auf_TreeView.Modell_Kern_Radius_aussen = -1 Then
                        Nachrichten_ListView_Modelle.Clear()
                        Konfig_Modelle_Nachrichten_ListView()
                    Else
                        Inductor_Geometrie_Daten_Panel.Dock = DockStyle.Fill
                        Inductor_Geometrie_Daten_Panel.Visible = True
                        Inductor_Geometrie_Daten_Panel.BringToFront()
                        Nachrichten_ListView_Modelle.Clear()
                        Konfig_Modelle_Nachrichten_ListView()
                    End If
                End If

                If STRG_press_Modelle Then
                    ' Without a first entry in Knoten_MultiSelect_Array, the sub returns before
                    ' the inductor data is drawn.
                    If IsNothing(Knoten_MultiSelect_Array(0)) Then
                        Exit Sub
                    End If
                    ' The loop checks every entry from index 0 to UBound. A match only colours
                    ' the clicked node again.
                    For lauf = 0 To UBound(Knoten_MultiSelect_Array)
                        ' Er steht im Array der Selektierten Anschluss Pins. Also bitte selektiert lassen
                        If Knoten_MultiSelect_Array(lauf).Tag = aktueller_Node_nach_Maus_click_auf_TreeView.Tag Then
                            aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                            aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe

                        End If
                    Next
                End If


                ' allen Unterknoten erhalten die gleiche Farbe
                zeichne_alle_Unterknoten_bei_einer_Induktivitaet = True
                ' This runs for plain and Ctrl clicks alike, unless the Ctrl path has already
                ' returned.
                Darstellung_der_Induktivitaetendaten_Register_RLC_Model(n)

            End If
        End If


        ' Es handelt sich um einen 2 Level Knoten  mue_strich..      Strich
        If n.Level = 2 Then
            ' lösche die Linienselektierung im Tree Kondensator
            lösche_im_Tree_die_Hauptknoten_selektierung()

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then

                ' Das ist die context-menu Navigation für den 3w Weg
                Induktor_ContextMenuStrip.Items(0).Visible = False ' "Add new Branch"
                Induktor_ContextMenuStrip.Items(1).Visible = False ' "delete Branch"
                Induktor_ContextMenuStrip.Items(2).Visible = False '  'Eigenschaften anzeigen
                Induktor_ContextMenuStrip.Items(3).Visible = False ' "Add dynamic Geometry"
                Induktor_ContextMenuStrip.Items(4).Visible = False ' "Add new Frequency Point"
                Induktor_ContextMenuStrip.Items(5).Visible = False '  "delete selected Frequency Point"
                Induktor_ContextMenuStrip.Items(6).Visible = False ' "delete selected Inductor"
                ' Komplette Selektierung aller eventuelle selektierten Nodes untersuchen und löschen
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe

                ' Es handelt sich um einen 2 Level Knoten  mue_strich..      Strich
                If n.Tag <> "Mue_Strich_Mue_Strich_Strich" Then
                    If InStr(n.Tag, "PreView_FrequencyPoints") >= 1 Then
                        Induktor_ContextMenuStrip.Items(0).Visible = False ' "Add new Branch"
                        Induktor_ContextMenuStrip.Items(1).Visible = False ' "delete Branch"
                        Induktor_ContextMenuStrip.Items(2).Visible = False '  'Eigenschaften anzeigen
                        Induktor_ContextMenuStrip.Items(3).Visible = False ' "Add dynamic Geometry"
                        Induktor_ContextMenuStrip.Items(4).Visible = False ' "Add new Frequency Point"
                        Induktor_ContextMenuStrip.Items(5).Visible = False '  "delete selected Frequency Point"
                        Induktor_ContextMenuStrip.Items(6).Visible = False ' "delete selected Inductor"
                        Induktor_ContextMenuStrip.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
                        Exit Sub
                    Else
                        Induktor_ContextMenuStrip.Items(0).Visible = True    ' "Add new Branch"
                        Induktor_ContextMenuStrip.Items(1).Visible = True ' "delete Branch"
                        Induktor_ContextMenuStrip.Items(2).Visible = True ' "Add dynamic Geometry"
                        Induktor_ContextMenuStrip.Items(3).Visible = False ' "Add new Impedance"
                        Induktor_ContextMenuStrip.Items(4).Visible = False ' "Add new Frequency Point"
                        Induktor_ContextMenuStrip.Items(5).Visible = False '  "delete selected Frequency Point"
                        Induktor_ContextMenuStrip.Items(6).Visible = False ' "delete selected Inductor"
                        Induktor_ContextMenuStrip.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
                        Exit Sub
                    End If
                End If
            Else


                ' lösche alle im Tree_View Modell selektierte Nodes
                For Each Node_Impedanz As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(1).Nodes
                    Node_Impedanz.BackColor = Color.White
                    Node_Impedanz.ForeColor = Color.Black
                Next

                If Not STRG_press_Modelle Then

                    ' A plain click restarts the multi-selection with n as its only entry. It
                    ' clears all level-2 highlighting before n is coloured.
                    ReDim Knoten_MultiSelect_Array(0)
                    Knoten_MultiSelect_Array(0) = n
                    For Each Node_Impedanz As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(1).Nodes
                        For Each Node_Mue_strich_MueSchlange As My_Modelle_Node In Node_Impedanz.Nodes

                            Node_Mue_strich_MueSchlange.BackColor = Color.White
                            Node_Mue_strich_MueSchlange.ForeColor = Color.Black
                        Next
                    Next


                    aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                    aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe

                    ' Aktualisiere die Eigenschaften des Knotens für den Dialog
                    Lbl_Ausgewaehlter_Knoten.Text = "properties for :" & aktueller_Node_nach_Maus_click_auf_TreeView.Text
                    ' The stored line colour is a Win32 colour value, hence FromWin32. Thickness
                    ' and line style are used directly as combo box indexes, so each must lie
                    ' within its box's item count or SelectedIndex throws.
                    Panel_Linien_Farbe.BackColor = System.Drawing.ColorTranslator.FromWin32(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Farbe)
                    CbBox_Linien_Staerke.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Dicke
                    CbBox_Linien_Art.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Art  ' Strich-Art
                    Modell_Knoten_Eigenschaften_Panel.Visible = True
                End If

                If STRG_press_Modelle Then
                    ' Line properties are edited for one node only, so the panel is hidden as soon
                    ' as Ctrl adds another node.
                    If Modell_Knoten_Eigenschaften_Panel.Visible = True Then
                        Modell_Knoten_Eigenschaften_Panel.Visible = False
                    End If

                    If Not IsNothing(Knoten_MultiSelect_Array) Then
                        ReDim Preserve Knoten_MultiSelect_Array(UBound(Knoten_MultiSelect_Array) + 1)
                        Knoten_MultiSelect_Array(UBound(Knoten_MultiSelect_Array)) = n
                        ' The clicked node is uncoloured before the search so that it cannot match
                        ' itself. It is coloured again below only if its tag is related to the
                        ' node found.
                        _Modell_FahnenEigenschaftsNode.BackColor = Color.White
                        _Modell_FahnenEigenschaftsNode.ForeColor = Color.Black

                        ' Prüfe jetzt, wenn der gleiche Startnode    ausgewählt ist, dann bitte gleichzeitig selektieren  Impedanz.. RECHTS.. UV.usw
                        ' also      (Kopie von Funktion_Import)
                        ' Gehe in alle Unterknoten von Impedanz (veraltet?), um zu sehen, ob der zur Selektion des rechten Startknotens gehört
                        Dim Selektierter_Minuend_Node As My_Modelle_Node = Nothing
                        ' The clicked node was uncoloured just above, so this search finds a node
                        ' selected earlier. Exit For leaves only the inner loop, so the result is
                        ' the first highlighted child of the last level-1 node that has one.
                        For Each Node_Impedanz As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(1).Nodes

                            For Each Node_Transitfunktion As My_Modelle_Node In Node_Impedanz.Nodes
                                If Node_Transitfunktion.BackColor = Knoten_Selektiert_Back_Farbe Then
                                    Selektierter_Minuend_Node = Node_Transitfunktion
                                    Exit For

                                End If
                            Next
                        Next

                        ' When nothing was selected before, the sub returns before colouring
                        ' again. The first Ctrl-click therefore leaves the node appended to
                        ' Knoten_MultiSelect_Array but not highlighted.
                        If IsNothing(Selektierter_Minuend_Node) Then
                            Exit Sub
                        End If
                        Dim Original_Tag As String
                        Dim Vergleichs_Tag As String
                        Original_Tag = Selektierter_Minuend_Node.Tag
                        Vergleichs_Tag = aktueller_Node_nach_Maus_click_auf_TreeView.Tag
                        Dim OK_Zusammenhang As Boolean = False
                        ' Two nodes count as related when either tag contains the other. So
                        ' "Impedance_Model" and "Impedance_Model_2" match in both directions.
                        If InStr(Original_Tag, Vergleichs_Tag) >= 1 Then
                            OK_Zusammenhang = True
                        End If
                        If InStr(Vergleichs_Tag, Original_Tag) >= 1 Then
                            OK_Zusammenhang = True
                        End If


                        ' n stays in Knoten_MultiSelect_Array even when rejected here. Only its
                        ' colour is reset, and aktueller_Node_nach_Maus_click_auf_TreeView becomes
                        ' Nothing for any code that reads it afterwards.
                        If OK_Zusammenhang = False Then
                            aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Color.White
                            aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Color.Black

                            aktueller_Node_nach_Maus_click_auf_TreeView = Nothing

                            Modelle__TextBox_Status.Text = "wrong data selected, in inductor tree"

                            Nachricht_short_text_Modelle = "wrong data selected"
                            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                            Nachricht_symbol_Modelle = 2
                            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

                        Else
                            aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                            aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                        End If


                        ' hier nur die linke Seite selektierung vom Knoten unter welchem geklickt wurde
                        Dim Knoten_MultiSelect_Array_Links(0) As My_Modelle_Node
                        ' Only siblings under the found node's own level-1 parent are collected.
                        ' Each hit goes into the last slot, then the array grows, so it always
                        ' ends with one Nothing slot. Two hits give indexes 0 and 1 filled and
                        ' index 2 empty.
                        For Each NodeMue_strich_mue_strich As My_Modelle_Node In Selektierter_Minuend_Node.Parent.Nodes
                            If NodeMue_strich_mue_strich.BackColor = Knoten_Selektiert_Back_Farbe Then
                                Knoten_MultiSelect_Array_Links(UBound(Knoten_MultiSelect_Array_Links)) = NodeMue_strich_mue_strich
                                ReDim Preserve Knoten_MultiSelect_Array_Links(UBound(Knoten_MultiSelect_Array_Links) + 1)
                            End If
                        Next

                        ' Aufruf der Funktion
                        Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(Knoten_MultiSelect_Array_Links, "")


                    Else
                        Exit Sub

                    End If
                Else
                    ' Gehe in alle Unterknoten von Impedanz (veraltet?), um zu sehen, ob der zur Selektion des rechten Startknotens gehört
                    Dim Knoten_MultiSelect_Array_Links(0) As My_Modelle_Node
                    Knoten_MultiSelect_Array_Links(0) = Nothing
                    ' The same collection pattern runs across every level-1 node. The callee
                    ' receives all highlighted level-2 nodes of the inductor root plus a trailing
                    ' Nothing slot.
                    For Each Node_Impedanz As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(1).Nodes

                        For Each Node_Mue_strich_mue_strich As My_Modelle_Node In Node_Impedanz.Nodes
                            If Node_Mue_strich_mue_strich.BackColor = Knoten_Selektiert_Back_Farbe Then
                                Knoten_MultiSelect_Array_Links(UBound(Knoten_MultiSelect_Array_Links)) = Node_Mue_strich_mue_strich
                                ReDim Preserve Knoten_MultiSelect_Array_Links(UBound(Knoten_MultiSelect_Array_Links) + 1)
                                If IsNothing(Knoten_MultiSelect_Array_Links(0)) Then
                                    Exit Sub
                                End If

                            End If
                        Next

                    Next
                    ' Aufruf der Funktion
                    If Not IsNothing(Knoten_MultiSelect_Array_Links(0)) Then
                        If Not IsNothing(Knoten_MultiSelect_Array_Links(0)) Then
                            If Knoten_MultiSelect_Array_Links(0).Tag = "Mue_Strich_Mue_Strich_Strich" Then
                                Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(Knoten_MultiSelect_Array_Links)
                            End If
                        End If
                        If Knoten_MultiSelect_Array_Links(0).Tag = "Impedanz_aus_Mue" Then
                            Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(Knoten_MultiSelect_Array_Links, "")
                        End If

                        If InStr(Knoten_MultiSelect_Array_Links(0).Tag, "PreView_FrequencyPoints") >= 1 Then
                            ' Das brauch nicht in die Multi_Selektierung
                            Knoten_MultiSelect_Array_Links(UBound(Knoten_MultiSelect_Array_Links)) = Knoten_MultiSelect_Array_Links(0)
                            ReDim Preserve Knoten_MultiSelect_Array_Links(UBound(Knoten_MultiSelect_Array_Links) + 1)

                        End If

                        If Knoten_MultiSelect_Array_Links(0).Tag = "Impedance_Model" Then
                            Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(Knoten_MultiSelect_Array_Links, "")
                        End If
                        Dim Level As Integer = n.Level
                    End If

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Any click on a diode node, left or right and at any level, only docks and raises the diode
    ''' panel. The level branches hold no statements.
    ''' </summary>
    Sub Diode_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Aufgrund einer links oder Rechts Überfahrung oder click auf den Tree_View_Modell werden hier nur die visibility Befehle angesteuert

        Modelle_Dioden_Panel.Dock = DockStyle.Fill
        Modelle_Dioden_Panel.Visible = True
        Modelle_Dioden_Panel.BringToFront()
        ' Es handelt sich um den Haupt Knoten ??
        If IsNothing(n.Parent) Then

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
            End If


        End If

        ' Es handelt sich um einen 1 Level Knoten
        If n.Level = 1 Then

        End If

        ' Es handelt sich um einen 2 Level Knoten
        If n.Level = 2 Then

        End If

        ' Es handelt sich um einen 3 Level = Fahnen Knoten
        If n.Level = 3 Then

        End If

        ' Es handelt sich um einen 4 Level Knoten
        If n.Level = 4 Then

        End If
    End Sub

    ''' <summary>
    ''' Any click on a MOSFET node only docks and raises the MOSFET panel. The level branches hold
    ''' no statements.
    ''' </summary>
    Sub Transistor_MosFet_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Aufgrund einer links oder Rechts Überfahrung oder click auf den Tree_View_Modell werden hier nur die visibility Befehle angesteuert

        Modelle_TransistorMOSFET_Panel.Dock = DockStyle.Fill
        Modelle_TransistorMOSFET_Panel.Visible = True
        Modelle_TransistorMOSFET_Panel.BringToFront()
        ' Es handelt sich um den Haupt Knoten ??
        If IsNothing(n.Parent) Then

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
            End If


        End If

        ' Es handelt sich um einen 1 Level Knoten
        If n.Level = 1 Then

        End If

        ' Es handelt sich um einen 2 Level Knoten
        If n.Level = 2 Then

        End If

        ' Es handelt sich um einen 3 Level = Fahnen Knoten
        If n.Level = 3 Then

        End If

        ' Es handelt sich um einen 4 Level Knoten
        If n.Level = 4 Then

        End If

    End Sub

    ''' <summary>
    ''' Any click on an IGBT node only docks and raises the IGBT panel. The level branches hold no
    ''' statements.
    ''' </summary>
    Sub Transistor_IGBT_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Aufgrund einer links oder Rechts Überfahrung oder click auf den Tree_View_Modell werden hier nur die visibility Befehle angesteuert

        Modelle_TransistorIGBT_Panel.Dock = DockStyle.Fill
        Modelle_TransistorIGBT_Panel.Visible = True
        Modelle_TransistorIGBT_Panel.BringToFront()
        ' Es handelt sich um den Haupt Knoten ??
        If IsNothing(n.Parent) Then

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
            End If


        End If

        ' Es handelt sich um einen 1 Level Knoten
        If n.Level = 1 Then

        End If

        ' Es handelt sich um einen 2 Level Knoten
        If n.Level = 2 Then

        End If

        ' Es handelt sich um einen 3 Level = Fahnen Knoten
        If n.Level = 3 Then

        End If

        ' Es handelt sich um einen 4 Level Knoten
        If n.Level = 4 Then

        End If

    End Sub

    ''' <summary>
    ''' Any click on a controller node only docks and raises the controller panel. The level
    ''' branches hold no statements.
    ''' </summary>
    Sub Controller_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Aufgrund einer links oder Rechts Überfahrung oder click auf den Tree_View_Modell werden hier nur die visibility Befehle angesteuert

        Modelle_Controller_Panel.Dock = DockStyle.Fill
        Modelle_Controller_Panel.Visible = True
        Modelle_Controller_Panel.BringToFront()
        ' Es handelt sich um den Haupt Knoten ??
        If IsNothing(n.Parent) Then

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
            End If


        End If

        ' Es handelt sich um einen 1 Level Knoten
        If n.Level = 1 Then

        End If

        ' Es handelt sich um einen 2 Level Knoten
        If n.Level = 2 Then

        End If

        ' Es handelt sich um einen 3 Level = Fahnen Knoten
        If n.Level = 3 Then

        End If

        ' Es handelt sich um einen 4 Level Knoten
        If n.Level = 4 Then

        End If
    End Sub

    ''' <summary>
    ''' Any click on a motor node docks and raises the motor panel and hides PictureBox7 each time.
    ''' The level branches hold no statements.
    ''' </summary>
    Sub Motor_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Aufgrund einer links oder Rechts Überfahrung oder click auf den Tree_View_Modell werden hier nur die visibility Befehle angesteuert
        Modelle_E_Motor_Panel.Dock = DockStyle.Fill
        Modelle_E_Motor_Panel.Visible = True
        Modelle_E_Motor_Panel.BringToFront()
        PictureBox7.Visible = False

        ' Es handelt sich um den Haupt Knoten ??
        If IsNothing(n.Parent) Then

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
            End If


        End If

        ' Es handelt sich um einen 1 Level Knoten
        If n.Level = 1 Then

        End If

        ' Es handelt sich um einen 2 Level Knoten
        If n.Level = 2 Then

        End If

        ' Es handelt sich um einen 3 Level = Fahnen Knoten
        If n.Level = 3 Then

        End If

        ' Es handelt sich um einen 4 Level Knoten
        If n.Level = 4 Then

        End If

    End Sub

    ''' <summary>
    ''' The clicked node is kept in aktueller_Node_IBIS and the IBIS panel is shown, docked and
    ''' raised. A pin node (level 3 under "Component") shows its pin data, a model node its curves.
    ''' </summary>
    Sub IBIS_Menue_Aufbauen(ByVal n As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' Aufgrund einer links oder Rechts Überfahrung oder click auf den Tree_View_Modell werden hier nur die visibility Befehle angesteuert

        ' Es handelt sich um den Haupt Knoten ??
        aktueller_Node_IBIS = n
        Modelle_IBIS_Panel.Dock = DockStyle.Fill
        Modelle_IBIS_Panel.Visible = True
        Modelle_IBIS_Panel.BringToFront()

        If IsNothing(n.Parent) Then

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
            End If


        End If

        ' Es handelt sich um einen 1 Level Knoten
        If n.Level = 1 Then

        End If

        ' Es handelt sich um einen 2 Level Knoten
        If n.Level = 2 Then

        End If

        ' Es handelt sich um einen 3 Level = Fahnen Knoten
        If n.Level = 3 Then
            If n.Parent.Text = "Component" Then Zeige_IBIS_Pin_Daten() Else Zeige_IBIS_Kurven()

        End If

        ' Es handelt sich um einen 4 Level Knoten
        If n.Level = 4 Then

        End If

    End Sub


End Class
