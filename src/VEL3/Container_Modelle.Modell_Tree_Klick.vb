' Handles mouse and keyboard input on the model tree of this form, showing one model panel at a
' time and marking nodes with its own colors instead of the TreeView's built-in selection. A mouse
' press colors the node under the cursor, clears SelectedNode and passes the node, button and
' position to Navigation_durch_den_Modell_Tree. The Klick_auf_* methods take the same four values
' and react by tree level: they switch panels, prepare context menus and redraw capacitor or
' inductance data. A node counts as selected when its BackColor is Knoten_Selektiert_Back_Farbe,
' and a white background with black text clears it, so the recursive clearing routine must run
' before a node is marked. The Ctrl state in STRG_press_Modelle, set by the key handlers, decides
' whether a left click on a data node first clears the other highlights, which lets several curves
' stay marked.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton_Diode_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_Diode_Help.Click
        'anzeigen der help-Topic  
        HTMLHelp.ZeigeHelpTopic(1, "Modelle_Seite/Modelle_Start.html#Diode")
    End Sub

    Private Sub TreeView_Modelle_parameter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView_Modelle_parameter.MouseDown
        ' GetNodeAt returns Nothing when the press lands on empty tree area, and then nothing is
        ' colored or routed. The hit node is kept in the form field Modelle_Maus_Down.
        Modelle_Maus_Down = TreeView_Modelle_parameter.GetNodeAt(e.X, e.Y)
        If IsNothing(Modelle_Maus_Down) = False Then
            Modelle_Maus_Down.BackColor = Knoten_Selektiert_Back_Farbe
            Modelle_Maus_Down.ForeColor = Knoten_Selektiert_Fore_Farbe
            ' Clearing SelectedNode stops the TreeView's own selection highlight from covering the
            ' custom colors just applied, because marking depends only on BackColor and ForeColor.
            TreeView_Modelle_parameter.SelectedNode = Nothing
            ' The position is in tree coordinates, and the Klick_auf_* methods use it to open
            ' their context menus over the tree at the cursor.
            Navigation_durch_den_Modell_Tree(Modelle_Maus_Down, e.Button, e.X, e.Y)
        End If
    End Sub

    Private Sub TreeView_Modelle_parameter_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView_Modelle_parameter.BeforeSelect

    End Sub

    Private Sub TreeView_Modelle_parameter_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Modelle_parameter.AfterSelect
        ' Any selection made by keyboard or by the control itself is dropped at once, so the
        ' built-in highlight never shows next to the color-based marking.
        If IsNothing(TreeView_Modelle_parameter.SelectedNode) = False Then
            TreeView_Modelle_parameter.SelectedNode = Nothing
        End If

    End Sub

    Public Sub Klick_auf_Hauptknoten(ByVal aktueller_Node_nach_Maus_click_auf_TreeView As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)

        ' All model panels are hidden first, so at most one is visible after the Select Case. When
        ' a license check below fails, the method returns with every panel still hidden.
        Modelle_Kondensator_Panel.Visible = False
        Modelle_Induktivitaet_Panel.Visible = False
        Modelle_Dioden_Panel.Visible = False
        Modelle_Controller_Panel.Visible = False
        Modelle_E_Motor_Panel.Visible = False

        Modelle_TransistorMOSFET_Panel.Visible = False
        Modelle_TransistorIGBT_Panel.Visible = False

        Modelle_IBIS_Panel.Visible = False

        Kondensator_Panel.Visible = False

        ' Select Case True runs the first branch whose condition is True, which matches the main
        ' node's Name from Hauptknoten_0 to Hauptknoten_7. Any other name leaves all panels
        ' hidden.
        Select Case True

            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_0"
                ' Each main node has its own Funktion_Modelle flag, numbered 1 to 8. A False flag
                ' shows a message box and returns before the panel appears.
                If Funktion_Modelle1 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Maustaste_links_oder_Rechts = MouseButtons.Right Then

                    ' A right click on the capacitor main node hides items 0 to 8 and then shows
                    ' only item 1, so the menu offers a single entry. The menu must have at least
                    ' nine items, otherwise indexing throws.
                    Kondensator_Modelle_ContextMenuStrip1.Items(0).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(1).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(2).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(3).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(4).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(5).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(6).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(7).Visible = False
                    Kondensator_Modelle_ContextMenuStrip1.Items(8).Visible = False

                    Kondensator_Modelle_ContextMenuStrip1.Items(1).Visible = True
                    Kondensator_Modelle_ContextMenuStrip1.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
                    ' After the menu opens, the capacitor panel is still filled, raised and
                    ' redrawn, so a right click also switches the view. The drawing uses whatever
                    ' value zeichne_alle_Unterknoten_bei_einem_Kondensator kept from the last
                    ' data-node click.
                    Modelle_Kondensator_Panel.Dock = DockStyle.Fill
                    Modelle_Kondensator_Panel.Visible = True
                    Modelle_Kondensator_Panel.BringToFront()
                    Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
                    Exit Sub
                End If

                Modelle_Kondensator_Panel.Dock = DockStyle.Fill
                Modelle_Kondensator_Panel.Visible = True
                Modelle_Kondensator_Panel.BringToFront()
                Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_1"
                If Funktion_Modelle2 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Modelle_Induktivitaet_Panel.Dock = DockStyle.Fill
                Modelle_Induktivitaet_Panel.Visible = True
                Modelle_Induktivitaet_Panel.BringToFront()

            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_2"
                If Funktion_Modelle3 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Modelle_Dioden_Panel.Dock = DockStyle.Fill
                Modelle_Dioden_Panel.Visible = True
                Modelle_Dioden_Panel.BringToFront()
            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_3"
                If Funktion_Modelle4 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Modelle_TransistorMOSFET_Panel.Dock = DockStyle.Fill
                Modelle_TransistorMOSFET_Panel.Visible = True
                Modelle_TransistorMOSFET_Panel.BringToFront()
            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_4"
                If Funktion_Modelle5 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Modelle_TransistorIGBT_Panel.Dock = DockStyle.Fill
                Modelle_TransistorIGBT_Panel.Visible = True
                Modelle_TransistorIGBT_Panel.BringToFront()
            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_5"
                If Funktion_Modelle6 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Modelle_Controller_Panel.Dock = DockStyle.Fill
                Modelle_Controller_Panel.Visible = True
                Modelle_Controller_Panel.BringToFront()
            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_6"
                If Funktion_Modelle7 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Modelle_E_Motor_Panel.Dock = DockStyle.Fill
                Modelle_E_Motor_Panel.Visible = True
                Modelle_E_Motor_Panel.BringToFront()
            Case aktueller_Node_nach_Maus_click_auf_TreeView.Name = "Hauptknoten_7"
                If Funktion_Modelle8 = False Then
                    MessageBox.Show("no license", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' This is the only branch that stores its node, in aktueller_Node_IBIS. The IBIS
                ' panel is shown without any redraw call here.
                Me.aktueller_Node_IBIS = aktueller_Node_nach_Maus_click_auf_TreeView
                Modelle_IBIS_Panel.Visible = True
                Modelle_IBIS_Panel.Dock = DockStyle.Fill
                Modelle_IBIS_Panel.BringToFront()
        End Select

    End Sub

    Public Sub Klick_auf_Unterknoten_Ebene_1(ByVal aktueller_Node_nach_Maus_click_auf_TreeView As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)

        ' Reading Parent.Name needs the clicked node to have a parent; a root node would raise a
        ' NullReferenceException here.
        Dim Hauptknoten As String = aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Name ' Parent ist der Hauptknoten

        ' The branch is chosen by a substring search in Modelle_Daten_Typ, not by the parent's
        ' name. The capacitor and inductance tests are separate If blocks, so a type containing
        ' both words runs both.
        If InStr(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_Daten_Typ, "Capacitor") > 0 Then
            ' aktueller Node ist ein kondensator, der Parent ist z.b : Hauptknoten_0

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
                Kondensator_Modelle_ContextMenuStrip1.Items(0).Visible = True
                Kondensator_Modelle_ContextMenuStrip1.Items(0).Visible = False

                ' Together with the lines above, items 0 to 6 end up hidden and only item 4 is
                ' shown. Items 7 and 8 keep whatever visibility an earlier preparation gave them.
                Kondensator_Modelle_ContextMenuStrip1.Items(1).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items(2).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items(3).Visible = False

                Kondensator_Modelle_ContextMenuStrip1.Items(4).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items(5).Visible = False
                Kondensator_Modelle_ContextMenuStrip1.Items(6).Visible = False

                Kondensator_Modelle_ContextMenuStrip1.Items(4).Visible = True
                Kondensator_Modelle_ContextMenuStrip1.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)

            Else
                ' The parent's whole subtree is cleared before the clicked node is colored. The
                ' reverse order would wipe the new highlight, because the clicked node belongs to
                ' that subtree.
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent)
                Modelle_Kondensator_Panel.Dock = DockStyle.Fill
                Modelle_Kondensator_Panel.Visible = True
                Modelle_Kondensator_Panel.BringToFront()
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                ' The flag is set to True here and passed to Darstellung_der_kondensatordaten; a
                ' data-node click one level deeper sets it to False before drawing.
                zeichne_alle_Unterknoten_bei_einem_Kondensator = True
                Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If

        End If


        If InStr(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_Daten_Typ, "Induktivitaet") > 0 Then
            ' aktueller Node ist eine Induktivität, der Parent ist z.b : Hauptknoten_1

            If Maustaste_links_oder_Rechts = MouseButtons.Right Then
                ' Only item 4 of the inductance menu stays visible. Unlike the left-click path,
                ' the node is colored without clearing its siblings first.
                Induktivitaet_Modelle_ContextMenuStrip1.Items(0).Visible = False
                Induktivitaet_Modelle_ContextMenuStrip1.Items(1).Visible = False
                Induktivitaet_Modelle_ContextMenuStrip1.Items(2).Visible = False
                Induktivitaet_Modelle_ContextMenuStrip1.Items(3).Visible = False
                Induktivitaet_Modelle_ContextMenuStrip1.Items(4).Visible = True
                Induktivitaet_Modelle_ContextMenuStrip1.Items(5).Visible = False
                Induktivitaet_Modelle_ContextMenuStrip1.Items(6).Visible = False
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                Induktivitaet_Modelle_ContextMenuStrip1.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)
            Else
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent)

                Modelle_Induktivitaet_Panel.Dock = DockStyle.Fill
                Modelle_Induktivitaet_Panel.Visible = True
                Modelle_Induktivitaet_Panel.BringToFront()
                aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                ' Darstellung_der_Induktivitaetendaten_Register takes no arguments, so the flag is
                ' set in the form field before the call.
                zeichne_alle_Unterknoten_bei_einer_Induktivitaet = True
                Darstellung_der_Induktivitaetendaten_Register()
            End If

        End If


    End Sub

    Public Sub Klick_auf_Unterknoten_Ebene_2(ByVal aktueller_Node_nach_Maus_click_auf_TreeView As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)
        ' The level-1 parent gets a white background and black text again, so selecting a data
        ' node never leaves its parent marked as well.
        aktueller_Node_nach_Maus_click_auf_TreeView.Parent.BackColor = Color.White
        aktueller_Node_nach_Maus_click_auf_TreeView.Parent.ForeColor = Color.Black


        Select Case True

            ' Only children of a node named Unterknoten_0 are handled. A click under any other
            ' level-1 node only resets that parent's colors.
            Case aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Name = "Unterknoten_0"

                If InStr(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_Daten_Typ, "Capacitor") > 0 Then

                    If Maustaste_links_oder_Rechts = MouseButtons.Right Then

                        ' Clearing starts at the grandparent, the main node, so highlights are
                        ' removed under every level-1 node of that main node, not only under the
                        ' same parent.
                        TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)
                        aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                        aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe


                        Kondensator_Modelle_ContextMenuStrip1.Items(0).Visible = False

                        Kondensator_Modelle_ContextMenuStrip1.Items(1).Visible = False
                        Kondensator_Modelle_ContextMenuStrip1.Items(2).Visible = False
                        Kondensator_Modelle_ContextMenuStrip1.Items(3).Visible = False

                        Kondensator_Modelle_ContextMenuStrip1.Items(4).Visible = False
                        Kondensator_Modelle_ContextMenuStrip1.Items(5).Visible = False
                        Kondensator_Modelle_ContextMenuStrip1.Items(6).Visible = False


                        ' Menu items are chosen by exact node text: "orginal Daten" shows item 2,
                        ' "Kondensator Fit 2 koeffizienten" shows item 4, and "PEDA Fit 4
                        ' koeffizienten" shows items 4, 5 and 6. Any other text opens the menu
                        ' with items 0 to 6 hidden.
                        If aktueller_Node_nach_Maus_click_auf_TreeView.Text = "orginal Daten" Then
                            Kondensator_Modelle_ContextMenuStrip1.Items(2).Visible = True
                        End If

                        If aktueller_Node_nach_Maus_click_auf_TreeView.Text = "Kondensator Fit 2 koeffizienten" Then
                            Kondensator_Modelle_ContextMenuStrip1.Items(4).Visible = True
                        End If

                        If aktueller_Node_nach_Maus_click_auf_TreeView.Text = "PEDA Fit 4 koeffizienten" Then
                            Kondensator_Modelle_ContextMenuStrip1.Items(4).Visible = True
                            Kondensator_Modelle_ContextMenuStrip1.Items(5).Visible = True
                            Kondensator_Modelle_ContextMenuStrip1.Items(6).Visible = True
                        End If
                        Kondensator_Modelle_ContextMenuStrip1.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)

                    Else
                        ' When this runs from a mouse press, the MouseDown handler has already
                        ' colored the node. With Ctrl held, the earlier highlights and the
                        ' properties panel are left alone, so the node joins a multiple selection
                        ' for the redraw below.
                        If STRG_press_Modelle = False Then

                            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)

                            Modelle_Kondensator_Panel.Dock = DockStyle.Fill
                            Modelle_Kondensator_Panel.Visible = True
                            Modelle_Kondensator_Panel.BringToFront()
                            aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                            aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                            ' The properties panel takes the parent's text as its caption and
                            ' loads the node's stored line color, width, style and fitting string.
                            Lbl_Ausgewaehlter_Knoten.Text = "Eigenschaften für :  " & aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Text
                            ' FromWin32 reads the stored integer as a Win32 COLORREF with red in
                            ' the low byte. For example, 255 gives pure red and &HFF0000 gives
                            ' pure blue.
                            Panel_Linien_Farbe.BackColor = ColorTranslator.FromWin32(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Farbe)

                            ' The stored width and style are used directly as list positions. They
                            ' must lie between -1 and the item count minus one, otherwise setting
                            ' SelectedIndex throws ArgumentOutOfRangeException.
                            CbBox_Linien_Staerke.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Dicke
                            CbBox_Linien_Art.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Art
                            Modelle_Kondensator_TextBox8.Text = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_Fitting_String_Kondensator
                            Modell_Knoten_Eigenschaften_Panel.Visible = True
                        End If
                        ' A click made while tab 1 is open moves the view back to tab 0; any other
                        ' tab index stays as it is.
                        If TabControl_Kondensator_Kurven.SelectedIndex = 1 Then TabControl_Kondensator_Kurven.SelectedIndex = 0
                        ' False here and True after a level-1 click; the same field is the
                        ' argument of the drawing call below.
                        zeichne_alle_Unterknoten_bei_einem_Kondensator = False
                        Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
                    End If
                End If


                If InStr(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_Daten_Typ, "Induktivitaet") > 0 Then
                    If Maustaste_links_oder_Rechts = MouseButtons.Right Then

                        ' Only item 4 stays visible. Highlights below the main node are cleared
                        ' and this node is colored before the menu opens.
                        Induktivitaet_Modelle_ContextMenuStrip1.Items(0).Visible = False
                        Induktivitaet_Modelle_ContextMenuStrip1.Items(1).Visible = False
                        Induktivitaet_Modelle_ContextMenuStrip1.Items(2).Visible = False
                        Induktivitaet_Modelle_ContextMenuStrip1.Items(3).Visible = False
                        Induktivitaet_Modelle_ContextMenuStrip1.Items(4).Visible = True
                        Induktivitaet_Modelle_ContextMenuStrip1.Items(5).Visible = False
                        Induktivitaet_Modelle_ContextMenuStrip1.Items(6).Visible = False

                        TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)
                        aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                        aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe

                        Induktivitaet_Modelle_ContextMenuStrip1.Show(TreeView_Modelle_parameter, Mausposition_x, Mausposition_y)

                    Else
                        ' The properties panel is hidden first and shown again only on the path
                        ' without Ctrl, so it stays hidden while Ctrl is held during a multiple
                        ' selection.
                        Modell_Knoten_Eigenschaften_Panel.Visible = False
                        If STRG_press_Modelle = False Then
                            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Parent)
                            Modelle_Induktivitaet_Panel.Dock = DockStyle.Fill
                            Modelle_Induktivitaet_Panel.Visible = True
                            Modelle_Induktivitaet_Panel.BringToFront()
                            aktueller_Node_nach_Maus_click_auf_TreeView.BackColor = Knoten_Selektiert_Back_Farbe
                            aktueller_Node_nach_Maus_click_auf_TreeView.ForeColor = Knoten_Selektiert_Fore_Farbe
                            zeichne_alle_Unterknoten_bei_einer_Induktivitaet = False
                            Darstellung_der_Induktivitaetendaten_Register()
                            Lbl_Ausgewaehlter_Knoten.Text = "Eigenschaften für :  " & aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Text
                            Panel_Linien_Farbe.BackColor = ColorTranslator.FromWin32(aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Farbe)
                            CbBox_Linien_Staerke.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Dicke
                            CbBox_Linien_Art.SelectedIndex = aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Art
                            Modell_Knoten_Eigenschaften_Panel.Visible = True
                        Else
                            ' With Ctrl held, only the redraw happens: there is no clearing, no
                            ' panel switch and no property loading.
                            zeichne_alle_Unterknoten_bei_einer_Induktivitaet = False
                            Darstellung_der_Induktivitaetendaten_Register()
                        End If
                        ' The flag ends up False on both branches once drawing is done.
                        zeichne_alle_Unterknoten_bei_einer_Induktivitaet = False

                    End If
                End If

        End Select

    End Sub

    Public Sub Klick_auf_Unterknoten_Ebene_3(ByVal aktueller_Node_nach_Maus_click_auf_TreeView As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)

    End Sub


    Public Sub Klick_auf_Unterknoten_Ebene_4(ByVal aktueller_Node_nach_Maus_click_auf_TreeView As My_Modelle_Node, ByVal Maustaste_links_oder_Rechts As Object, ByVal Mausposition_x As Integer, ByVal Mausposition_y As Integer)

    End Sub

    Public Sub Loesche_im_Treeview_Modelle_alle_Haupt_Nodes()
        ' Only top-level nodes are visited, and each is cast to My_Modelle_Node, so a root of
        ' another type throws InvalidCastException. The recursive call clears the descendants, and
        ' the next two lines clear the root itself.
        For Each Dieser_Node As My_Modelle_Node In TreeView_Modelle_parameter.Nodes()
            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(Dieser_Node)
            Dieser_Node.BackColor = Color.White
            Dieser_Node.ForeColor = Color.Black
        Next
    End Sub

    ''' <summary>
    ''' Resets every descendant of n, depth first, to a white background and black text, but leaves
    ''' n itself unchanged. A Nothing argument does nothing. For a root with children A and B, where
    ''' A has a child A1, the order is A, A1, B.
    ''' </summary>
    Public Sub TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(ByRef n As TreeNode)

        If IsNothing(n) = False Then
            For Each u As TreeNode In n.Nodes
                u.BackColor = Color.White
                u.ForeColor = Color.Black
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(u)
            Next
        End If

    End Sub

    Private Sub TreeView_Modelle_parameter_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_Modelle_parameter.KeyUp
        Dim letzter_Node_der_selektiert_wurde As My_Modelle_Node = Nothing

        ' e.Control is converted through its string form, which gives True while Ctrl is held. The
        ' result goes to STRG_press_Modelle, which the level-2 click handler reads.
        STRG_press_Modelle = CBool(e.Control.ToString)
        If e.KeyCode = Keys.Space Then
            'zuerst alle kondensatoren und Induktivitäten auf Deselect
            If TabControl_Induktivitaet_Kurven.SelectedIndex = 0 Then
                If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then Exit Sub
                If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 2 Then ' damit hat er mehrfachauswahl
                    ' The loop stops at the first sibling that has the selected back color. If no
                    ' sibling has it, the loop variable keeps the last sibling, and the next line
                    ' turns that back into Nothing. For example, with siblings A, B and C and only
                    ' B marked, the result is B; with none marked it is Nothing.
                    For Each letzter_Node_der_selektiert_wurde In aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Nodes ' alle Nodes durchsuchen ob etwas selektiert ist

                        If letzter_Node_der_selektiert_wurde.BackColor = Knoten_Selektiert_Back_Farbe Then Exit For
                    Next
                    If IsNothing(letzter_Node_der_selektiert_wurde) = False AndAlso letzter_Node_der_selektiert_wurde.BackColor <> Knoten_Selektiert_Back_Farbe Then letzter_Node_der_selektiert_wurde = Nothing
                End If
            End If

            ' The result is stored even when it is Nothing, so the previous value is replaced
            ' before the early exit below.
            vorschau_letzter_Node_der_selektiert_wurde = letzter_Node_der_selektiert_wurde

            If IsNothing(letzter_Node_der_selektiert_wurde) Then Exit Sub
            ' InStr returns a position, and any nonzero position counts as True here. A type
            ' holding both words runs both blocks.
            If InStr(letzter_Node_der_selektiert_wurde.Modelle_Daten_Typ, "Capacitor") Then
                ' Top-level nodes of other types are cleared, so highlights stay only within the
                ' chosen type. The axes are then rescaled in x and y.
                Deselect_alle_Knoten_nur_einen_nicht("Capacitor")
                Kondensator_Autoscale("xy")
            End If
            If InStr(letzter_Node_der_selektiert_wurde.Modelle_Daten_Typ, "Inductor") Then
                Deselect_alle_Knoten_nur_einen_nicht("Inductor")
                Induktor_Autoscale("xy", letzter_Node_der_selektiert_wurde)
            End If

        End If

    End Sub

    ''' <summary>
    ''' A top-level node and its whole subtree are cleared only when the root's own
    ''' Modelle_Daten_Typ does not contain ModelTyp; matching roots keep all their highlights. Every
    ''' root must be a My_Modelle_Node, or the cast throws.
    ''' </summary>
    Public Sub Deselect_alle_Knoten_nur_einen_nicht(ByVal ModelTyp As String)
        For Each Dieser_Node As My_Modelle_Node In TreeView_Modelle_parameter.Nodes()
            If InStr(Dieser_Node.Modelle_Daten_Typ, ModelTyp) = 0 Then
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(Dieser_Node)
                Dieser_Node.BackColor = Color.White
                Dieser_Node.ForeColor = Color.Black
            End If
        Next
    End Sub


    Private Sub TreeView_Modelle_parameter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_Modelle_parameter.KeyDown
        ' The Ctrl state is recorded on key press as well as on KeyUp, so the flag is already set
        ' when a click follows while Ctrl is held.
        STRG_press_Modelle = CBool(e.Control.ToString)
        If STRG_press_Modelle = Keys.ControlKey Then
            ' Knoten_MultiSelect_Array is reduced to a single element that holds Nothing.
            ReDim Knoten_MultiSelect_Array(0)
            Knoten_MultiSelect_Array(0) = Nothing
        End If
    End Sub

    Private Sub TreeView_Modelle_parameter_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView_Modelle_parameter.NodeMouseClick

    End Sub

    ''' <summary>
    ''' Returns the text of the top-level node above n by taking the first segment of FullPath.
    ''' TreeView builds that path from node texts joined by its PathSeparator, a backslash by
    ''' default, so Models\Group\Curve gives Models and a root gives its own text. FullPath throws
    ''' InvalidOperationException if n is not attached to a TreeView.
    ''' </summary>
    Public Function ermittle_Hauptknoten(ByVal n As My_Modelle_Node) As String
        'übergeben wird ein Unterknoten  erster Teil soll aus dem Array genommen werden, als Rückgabeparameter wird dann der Hauptknotenstring übergeben
        Dim h As String = ""
        h = Split(n.FullPath, "\")(0)
        Return h
    End Function


End Class
