' Drives the tree view of the 3D container form: it pastes buffered result nodes or CST XY data
' from the clipboard, builds a context menu that depends on the clicked node, and reacts to
' selection. Highlighting is kept in node colours rather than in the tree's own selection, so a
' recursive reset pass and a recursive collector read and write BackColor and ForeColor. The
' shared fields STRG_press_3D, set from key presses, and Eltern_Knoten, the remembered parent
' text, carry state between clicks. Together they decide whether a Ctrl-click adds to the
' highlight or is rejected. Selecting a current or voltage node sets the label to "i" or "u" and
' then calls the matching preparation and drawing routines.
Imports System.Drawing.Drawing2D

Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pastes into the selected node either the nodes held in copy_Knoten_Ergebnisse_3D or, when
    ''' that holds none, one new node built from CST XY data on the clipboard; without a selected
    ''' node nothing happens.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click

        Dim I As Integer

        If TreeView_3D.SelectedNode Is Nothing Then
            Exit Sub
        End If

        ' The copy buffer keeps one empty slot at its end, so an upper bound of 1 or more means at
        ' least one node is stored; with upper bound 3, elements 0 to 2 are pasted. If the buffer
        ' has slots but element 0 is Nothing, neither branch does anything and the clipboard is
        ' not read.
        If UBound(copy_Knoten_Ergebnisse_3D) - 1 >= 0 Then
            If copy_Knoten_Ergebnisse_3D(0) IsNot Nothing Then
                For I = 0 To UBound(copy_Knoten_Ergebnisse_3D) - 1
                    Dim tmp_node_sub As New TreeNode
                    ' TreeNode.Clone copies the node together with its child nodes, so each pasted
                    ' node is a separate copy of the buffered one.
                    tmp_node_sub = copy_Knoten_Ergebnisse_3D(I).Clone
                    TreeView_3D.SelectedNode.Nodes.Add(tmp_node_sub)
                Next
                ' Shrinking the buffer to a single empty slot empties it, so each copy is pasted
                ' once and the next paste falls through to the clipboard branch.
                ReDim copy_Knoten_Ergebnisse_3D(0)
            End If
        Else
            ' Each clipboard line becomes one array element; the checks below read fixed positions
            ' in this array.
            Dim daten_zwischenablage() As String = Clipboard.GetText().Split(Environment.NewLine)
            Dim faktr As Double

            Dim data_tmp_rein As String = ""
            If UBound(daten_zwischenablage) >= 30 Then
                If InStr(daten_zwischenablage(0), "CST XY Data") Then
                    ' Frequencies are stored in MHz. A "Frequency / Hz" header scales by 1e-6
                    ' (2500000 becomes 2.5), and with neither header, as with CST's usual GHz, the
                    ' factor stays 1000. The Hz check runs last, so it wins if both texts appear.
                    faktr = 1000

                    For I = 1 To 10
                        If InStr(daten_zwischenablage(I), "Frequency / MHz") Then
                            faktr = 1
                        End If
                    Next

                    For I = 1 To 10
                        If InStr(daten_zwischenablage(I), "Frequency / Hz") Then
                            faktr = 0.000001
                        End If
                    Next

                    data_tmp_rein = ""
                    Dim tmp_s As String
                    Dim tmp_re As String
                    Dim tmp_im As String
                    For I = 20 To UBound(daten_zwischenablage)
                        If daten_zwischenablage(I).Length <= 5 Then
                            Exit For
                        End If
                        ' Decimal commas become points before parsing, and vertical tabs and
                        ' carriage returns are removed before the row is trimmed.
                        daten_zwischenablage(I) = Replace(daten_zwischenablage(I), ",", ".")
                        daten_zwischenablage(I) = Replace(daten_zwischenablage(I), Chr(11), "")
                        daten_zwischenablage(I) = Replace(daten_zwischenablage(I), Chr(13), "")
                        daten_zwischenablage(I) = daten_zwischenablage(I).Trim
                        ' Columns are tab separated: frequency, real part, imaginary part. A row
                        ' with fewer than three columns is skipped.
                        Dim zahlenreihe() = Split(daten_zwischenablage(I), Chr(9))
                        If zahlenreihe.Length < 3 Then
                            Continue For
                        End If
                        tmp_s = zahlenreihe(0) ' Zahlenwert aus arraay ziehen !!
                        ' A zero frequency is replaced by 1e-9 before scaling, so with the default
                        ' factor 1000 it becomes about 1e-6 instead of 0.
                        If tmp_s = "0" Then
                            tmp_s = "0.000000001"
                        End If
                        Dim wert_f As Double
                        Dim wert_pruef As Double
                        ' A row whose frequency text does not parse as a Double is skipped rather
                        ' than ending the import.
                        If Not Double.TryParse(tmp_s, wert_f) Then
                            Continue For
                        End If
                        ' The scaled value replaces tmp_s as text: with factor 1000, a parsed 2.5
                        ' becomes "2500".
                        tmp_s = (wert_f * faktr).ToString
                        tmp_re = zahlenreihe(1) ' Zahlenwert aus arraay ziehen im sinne als real teil !!
                        tmp_im = zahlenreihe(2) ' Zahlenwert aus arraay ziehen im sinne als imaginär teil !!
                        ' The real and imaginary parts are only checked for parsing; the original
                        ' strings, not the parsed values, go on to the conversion.
                        If Not Double.TryParse(tmp_re, wert_pruef) OrElse Not Double.TryParse(tmp_im, wert_pruef) Then
                            Continue For
                        End If

                        ' Real and imaginary parts are joined as re & "i" & im, for example
                        ' "0.3i-0.4", and passed to re_im_nach_Mag_Lin_Phase_Complex. Every "i" in
                        ' its result becomes a space, so each row appends the frequency and the
                        ' converted values to one space-separated string.
                        data_tmp_rein = data_tmp_rein & tmp_s & " " & Replace(re_im_nach_Mag_Lin_Phase_Complex(tmp_re & "i" & tmp_im), "i", " ") & " "

                    Next
                    ' Trimming drops the trailing space left by the last row; an import with no
                    ' usable rows still creates the node, with an empty Tag.
                    data_tmp_rein = data_tmp_rein.Trim

                    Dim tmp_node_sub As New TreeNode
                    tmp_node_sub.Text = "CST import"
                    ' Name packs five fields separated by the marker "62suaMelluM": the text, a
                    ' path field, element 0 of Container_3D_Module.Linien_Farben_3D_Simulation,
                    ' then "2" and "0". The fields must stay in this order.
                    tmp_node_sub.Name = "CST import" & "62suaMelluM" & "pfad_der_Datei" & "62suaMelluM" & Container_3D_Module.Linien_Farben_3D_Simulation(0) & "62suaMelluM" & "2" & "62suaMelluM" & "0"
                    tmp_node_sub.BackColor = Color.White
                    tmp_node_sub.ForeColor = Color.Black
                    ' The converted data travels in Tag as one space-separated string, not as
                    ' numbers.
                    tmp_node_sub.Tag = data_tmp_rein
                    TreeView_3D.SelectedNode.Nodes.Add(tmp_node_sub)
                    Exit Sub
                End If
            Else
                ' Shown only when the clipboard text has fewer than 31 lines.
                MessageBox.Show("keine gültigen Daten in der Zwischenablage !", "info", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
            Exit Sub

        End If
    End Sub


    ''' <summary>
    ''' Walks the subtree of n depth-first and appends each leaf node that is highlighted by colour
    ''' or is the tree's selected node. The array always ends with one empty slot: each hit fills
    ''' the last slot and then grows the array by one. Starting from a one-slot array, two hits
    ''' leave upper bound 2 with elements 0 and 1 filled.
    ''' </summary>
    Public Sub Anzahl_der_Ausgewählten_Knoten(ByRef n As TreeNode, ByRef n_colect() As TreeNode)

        ' Nodes with children are never collected even when highlighted, but the loop below still
        ' visits their children.
        If n.GetNodeCount(True) = 0 AndAlso (n.BackColor = Knoten_Selektiert_Back_Farbe Or n.IsSelected) Then

            n_colect(UBound(n_colect)) = n
            ReDim Preserve n_colect(UBound(n_colect) + 1)

        End If

        For Each unterknoten As TreeNode In n.Nodes

            Anzahl_der_Ausgewählten_Knoten(unterknoten, n_colect)

        Next

    End Sub

    ''' <summary>
    ''' A double-click turns on label editing only for children of the two temporary current and
    ''' voltage nodes; editing of other nodes stays off.
    ''' </summary>
    Private Sub TreeView_3D_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView_3D.NodeMouseDoubleClick

        If TreeView_3D.SelectedNode.Parent IsNot Nothing Then
            If TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom_tmp1" Or TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom_tmp2" Then

                TreeView_3D.LabelEdit = True

            End If
        End If

    End Sub

    Private Sub TreeView_3D_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles TreeView_3D.AfterLabelEdit

        ' LabelEdit is switched off after each edit, so every rename needs a new double-click.
        TreeView_3D.LabelEdit = False

    End Sub

    ''' <summary>
    ''' Each right click rebuilds the menu: items 0 to 30 are hidden, so the menu needs at least 31
    ''' items, and then items are shown depending on where the clicked and selected nodes sit. Some
    ''' checks use e.Node, the clicked node, and others TreeView_3D.SelectedNode, which a right
    ''' click alone does not change.
    ''' </summary>
    Private Sub TreeView_3D_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView_3D.NodeMouseClick

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim I As Integer

            For I = 0 To 30
                Container_3D_ContextMenuStrip.Items(I).Visible = False
            Next

            ' The model root node gets items 2, 3, 6 and 7, and the handler keeps going, so later
            ' checks can add more items.
            If e.Node.Name = "Hauptknoten" & Treeview_3D_Modelle Then
                Container_3D_ContextMenuStrip.Items(2).Visible = True
                Container_3D_ContextMenuStrip.Items(3).Visible = True
                Container_3D_ContextMenuStrip.Items(6).Visible = True
                Container_3D_ContextMenuStrip.Items(7).Visible = True

            End If

            ' With no node selected the checks below have nothing to read; the menu shows what
            ' was set so far.
            If TreeView_3D.SelectedNode Is Nothing Then
                Container_3D_ContextMenuStrip.Show(TreeView_3D, e.X, e.Y)
                Exit Sub
            End If

            ' Children of the temporary nodes get items 18, 19 and 30, and the menu opens at once,
            ' skipping every later check.
            If TreeView_3D.SelectedNode.Parent IsNot Nothing Then
                If TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom_tmp1" Or TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom_tmp2" Then
                    Container_3D_ContextMenuStrip.Items(18).Visible = True
                    Container_3D_ContextMenuStrip.Items(19).Visible = True
                    Container_3D_ContextMenuStrip.Items(30).Visible = True
                    Container_3D_ContextMenuStrip.Show(TreeView_3D, e.X, e.Y)
                    Exit Sub
                End If
            End If

            ' The temporary nodes themselves get items 27 to 29 and open the menu immediately.
            If TreeView_3D.SelectedNode.Name = "Unterknoten_Strom_tmp1" Or TreeView_3D.SelectedNode.Name = "Unterknoten_Strom_tmp2" Then
                Container_3D_ContextMenuStrip.Items(27).Visible = True
                Container_3D_ContextMenuStrip.Items(28).Visible = True
                Container_3D_ContextMenuStrip.Items(29).Visible = True
                Container_3D_ContextMenuStrip.Show(TreeView_3D, e.X, e.Y)
                Exit Sub
            End If


            ' InStr returns 0, which equals Nothing for an Integer, when the text is absent, so
            ' this branch runs for clicked nodes whose name does not contain "Hauptknoten".
            If InStr(e.Node.Name, "Hauptknoten") = Nothing Then

                If TreeView_3D.SelectedNode.Parent IsNot Nothing Then
                    ' Children of the stored current and voltage nodes get items 26, 28 and 30.
                    If TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom1" Or TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom2" Then
                        Container_3D_ContextMenuStrip.Items(26).Visible = True
                        Container_3D_ContextMenuStrip.Items(28).Visible = True
                        Container_3D_ContextMenuStrip.Items(30).Visible = True
                    Else

                        ' The array starts with a single empty slot and is passed to the
                        ' collection call for every root node.
                        Dim tmp_Anzahl_der_Anzuzeigenden_selektierten_Knoten(0) As TreeNode
                        Dim knoten As TreeNode

                        For Each knoten In TreeView_3D.Nodes
                            TreeView_3D_Anzahl_der_Ausgewählten_Knoten(knoten, tmp_Anzahl_der_Anzuzeigenden_selektierten_Knoten)
                        Next
                        ' If element 0 is still empty, nothing was collected and the handler
                        ' returns without opening any menu. An upper bound of exactly 1 is treated
                        ' as the single-node case. Larger bounds show the multi-selection items 10
                        ' to 12 and 15 to 17.
                        If tmp_Anzahl_der_Anzuzeigenden_selektierten_Knoten(0) Is Nothing Then
                            Exit Sub
                        ElseIf UBound(tmp_Anzahl_der_Anzuzeigenden_selektierten_Knoten) = 1 Then
                            ' In the single-node case, items 14, 17, 28 and 30 appear unless the
                            ' parent is Hauptknoten6 or either temporary node. Parent is never
                            ' Nothing here because of the enclosing check.
                            If Not TreeView_3D.SelectedNode.Parent.Name = "Hauptknoten6" And Not TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom_tmp1" And TreeView_3D.SelectedNode.Parent.Name <> "Unterknoten_Strom_tmp2" Then
                                Container_3D_ContextMenuStrip.Items(14).Visible = True
                                Container_3D_ContextMenuStrip.Items(17).Visible = True
                                Container_3D_ContextMenuStrip.Items(28).Visible = True
                                Container_3D_ContextMenuStrip.Items(30).Visible = True
                            End If
                        Else

                            Container_3D_ContextMenuStrip.Items(10).Visible = True
                            Container_3D_ContextMenuStrip.Items(11).Visible = True
                            Container_3D_ContextMenuStrip.Items(12).Visible = True
                            Container_3D_ContextMenuStrip.Items(15).Visible = True
                            Container_3D_ContextMenuStrip.Items(16).Visible = True
                            Container_3D_ContextMenuStrip.Items(17).Visible = True

                        End If

                    End If
                End If

                ' Children of Hauptknoten0 also get items 14, 17, 28 and 30, on top of whatever
                ' the branch above made visible.
                If TreeView_3D.SelectedNode.Parent IsNot Nothing Then
                    If TreeView_3D.SelectedNode.Parent.Name = "Hauptknoten0" Then
                        Container_3D_ContextMenuStrip.Items(14).Visible = True
                        Container_3D_ContextMenuStrip.Items(17).Visible = True
                        Container_3D_ContextMenuStrip.Items(28).Visible = True
                        Container_3D_ContextMenuStrip.Items(30).Visible = True

                    End If
                End If


            End If

            Container_3D_ContextMenuStrip.Show(TreeView_3D, e.X, e.Y)

        End If

    End Sub
    ''' <summary>
    ''' Clears colour highlights unless Ctrl is held and opens the panel for a selected root node.
    ''' It also handles Ctrl multi-highlighting of model nodes and starts drawing when a current or
    ''' voltage node is picked.
    ''' </summary>
    Private Sub TreeView_3D_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView_3D.AfterSelect

        Dim Selektierter_Strom_Knoten_L As String
        If TreeView_3D.SelectedNode IsNot Nothing Then
            ' Without Ctrl, every earlier highlight is cleared first; root nodes themselves keep
            ' their colours because the reset only touches descendants.
            If STRG_press_3D = False Then
                For Each knoten As TreeNode In TreeView_3D.Nodes
                    TreeView_3D_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(knoten)
                Next
            End If


            ' All panels are hidden first, so at most one is visible afterwards.
            Panel_3D_Add_Modelle.Visible = False
            Panel_3D_Add_Ports.Visible = False
            Panel_3D_Add_Quellen.Visible = False
            Panel_3D_Add_RLC.Visible = False
            Panel_3D_Add_GND.Visible = False
            Panel_3D_Start_Simu.Visible = False
            Panel_3D_min_max_werte.Visible = False
            Panel_3D_Knoten_Eigenschaften.Visible = False

            If TreeView_3D.SelectedNode.Level = 0 Then
                ' Root nodes are told apart by matching their index against the Treeview_3D_*
                ' constants. The results root shows no panel, and a non-root selection leaves
                ' every panel hidden.
                Select Case TreeView_3D.SelectedNode.Index
                    Case Treeview_3D_Modelle
                        TabControl_3D.SelectedIndex = 0

                        Panel_3D_Add_Modelle.Dock = DockStyle.Fill
                        Panel_3D_Add_Modelle.Visible = True
                    Case Treeview_3D_Ports
                        Panel_3D_Add_Ports.Dock = DockStyle.Fill
                        Panel_3D_Add_Ports.Visible = True
                    Case Treeview_3D_Quellen
                        Panel_3D_Add_Quellen.Dock = DockStyle.Fill
                        Panel_3D_Add_Quellen.Visible = True

                    Case Treeview_3D_RLC
                        Panel_3D_Add_RLC.Dock = DockStyle.Fill
                        Panel_3D_Add_RLC.Visible = True
                    Case Treeview_3D_GND_Plane
                        Panel_3D_Add_GND.Dock = DockStyle.Fill
                        Panel_3D_Add_GND.Visible = True
                    Case Treeview_3D_Simulations_Settings
                        Panel_3D_Start_Simu.Dock = DockStyle.Fill
                        Panel_3D_Start_Simu.Visible = True
                    Case Treeview_3D_Ergebnisse
                End Select

            End If

            ' rausnahme blce Gruiol eunmarkierung
            If e.Node.Name = "Modell_Gruppe" And STRG_press_3D Then


                ' bearbeitung aller selecteten knren bei gedrücketer STRG Taste
                For Each knoten As TreeNode In TreeView_3D.Nodes
                    ' Ctrl-selecting a model group clears every highlight instead of adding the
                    ' group to it.
                    TreeView_3D_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(knoten)
                Next


            Else

                ' The highlight logic below applies only to direct children of the model root and
                ' to children of a model group.
                If TreeView_3D.SelectedNode.Parent IsNot Nothing AndAlso ((TreeView_3D.SelectedNode.Parent.Level = 0 AndAlso TreeView_3D.SelectedNode.Parent.Index = Treeview_3D_Modelle) Or TreeView_3D.SelectedNode.Parent.Name = "Modell_Gruppe") Then


                    ' bearbeitung aller selecteten knren bei gedrücketer STRG Taste
                    If STRG_press_3D = False Then
                        For Each knoten As TreeNode In TreeView_3D.Nodes
                            TreeView_3D_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(knoten)
                        Next
                    End If


                    ' löschen von zuvor selektierten Knoten
                    Dim zaheler_Knoten_3D As Integer

                    ' For a level-1 leaf under the model root, a plain click records its parent's
                    ' text in Eltern_Knoten. A Ctrl-click adds a highlight only when the parent
                    ' matches the recorded text, so multi-highlighting stays among siblings.
                    If TreeView_3D.SelectedNode.Level = 1 And TreeView_3D.SelectedNode.GetNodeCount(False) = 0 Then


                        ' Selektierung nur mit Maus müglich
                        If STRG_press_3D Then


                            If Eltern_Knoten = TreeView_3D.SelectedNode.Parent.Text Then
                                ' The index is taken from the child flagged IsSelected;
                                ' TreeView_3D_welcher_Knoten_ist_Ausgewählt returns 0 when none is
                                ' found, and then the first child would be coloured.
                                zaheler_Knoten_3D = TreeView_3D_welcher_Knoten_ist_Ausgewählt(TreeView_3D.SelectedNode.Level, 0)

                                TreeView_3D.Nodes(Treeview_3D_Modelle).Nodes(zaheler_Knoten_3D).BackColor = Knoten_Selektiert_Back_Farbe
                                TreeView_3D.Nodes(Treeview_3D_Modelle).Nodes(zaheler_Knoten_3D).ForeColor = Knoten_Selektiert_Fore_Farbe

                            Else

                                ' A Ctrl-click under a different parent clears the selection and
                                ' stops before any drawing.
                                TreeView_3D.SelectedNode = Nothing

                                Exit Sub
                            End If

                        Else
                            Eltern_Knoten = TreeView_3D.SelectedNode.Parent.Text
                        End If

                        ' selectierung mit strg press aufheben

                    End If

                    ' Level-2 nodes follow the same sibling rule. They are addressed through the
                    ' model root using the parent's index, which requires the parent to be a
                    ' direct child of the model root.
                    If TreeView_3D.SelectedNode.Level = 2 Then

                        If STRG_press_3D Then

                            If Eltern_Knoten = TreeView_3D.SelectedNode.Parent.Text Then

                                ' rausnahme zuvor selektierter Knoten  mit strg taste
                                zaheler_Knoten_3D = TreeView_3D_welcher_Knoten_ist_Ausgewählt(TreeView_3D.SelectedNode.Level, TreeView_3D.SelectedNode.Parent.Index)


                                ' letzer suchlauf muß ungedrückte selctierung auf weisen

                                TreeView_3D.Nodes(Treeview_3D_Modelle).Nodes(TreeView_3D.SelectedNode.Parent.Index).Nodes(zaheler_Knoten_3D).BackColor = Knoten_Selektiert_Back_Farbe
                                TreeView_3D.Nodes(Treeview_3D_Modelle).Nodes(TreeView_3D.SelectedNode.Parent.Index).Nodes(zaheler_Knoten_3D).ForeColor = Knoten_Selektiert_Fore_Farbe


                            Else

                                TreeView_3D.SelectedNode = Nothing

                                Exit Sub
                            End If

                        Else
                            Eltern_Knoten = TreeView_3D.SelectedNode.Parent.Text
                        End If

                        ' selectierung mit strg press aufheben

                    End If

                End If

                ' InStr serves as a truth test: any non-zero position counts as True.
                ' "Unterknoten_Strom1" does not occur inside "Unterknoten_Strom_tmp1", so stored
                ' and temporary nodes reach separate blocks.
                If TreeView_3D.SelectedNode.Level = 1 And InStr(TreeView_3D.SelectedNode.Name, "Unterknoten_Strom1") Then
                    Label_Was_soll_Dargestellt_werden.Text = "i"

                    ' Preparation runs before drawing, with label "i" marking current; the voltage
                    ' block below follows the same pattern with "u".
                    Knoten_zum_Darstellen_des_Strom() ' speicherort der getuunlen sweelte nam 
                    zeichne_Strom_Daten_aus_3D()
                End If

                If TreeView_3D.SelectedNode.Level = 1 And InStr(TreeView_3D.SelectedNode.Name, "Unterknoten_Strom2") Then
                    Label_Was_soll_Dargestellt_werden.Text = "u"

                    Knoten_zum_Darstellen_der_Spannung() ' speicherort der getuunlen sweelte nam 
                    zeichne_Spannungs_Daten_aus_3D()
                End If


                If TreeView_3D.SelectedNode.Level = 2 Then
                    ' Stripping the prefix leaves the parent's suffix: "Unterknoten_Strom1" gives
                    ' "1", and "Unterknoten_Strom_tmp1" gives "_tmp1", which this block leaves to
                    ' the temporary block further down.
                    Selektierter_Strom_Knoten_L = Replace(TreeView_3D.SelectedNode.Parent.Name, "Unterknoten_Strom", "")

                    If InStr(Selektierter_Strom_Knoten_L, "tmp") Then

                    Else
                        ' Eltern_Knoten becomes the parent's text when Ctrl is held and "-1"
                        ' otherwise.
                        If STRG_press_3D Then
                            Eltern_Knoten = TreeView_3D.SelectedNode.Parent.Text
                        Else
                            Eltern_Knoten = "-1"
                        End If
                        If Selektierter_Strom_Knoten_L = "0" Then

                        ElseIf Selektierter_Strom_Knoten_L = "1" Then
                            Label_Was_soll_Dargestellt_werden.Text = "i"
                            TabControl_3D.SelectedIndex = 1
                            ' The node is highlighted by colour in both cases, but drawing happens
                            ' only on a plain click, so Ctrl-clicks just gather highlights.
                            TreeView_3D.SelectedNode.BackColor = Knoten_Selektiert_Back_Farbe
                            TreeView_3D.SelectedNode.ForeColor = Knoten_Selektiert_Fore_Farbe
                            If STRG_press_3D = False Then
                                Knoten_zum_Darstellen_des_Strom() ' speicherort der getuunlen swell nam   

                                zeichne_Strom_Daten_aus_3D()
                            End If
                        ElseIf Selektierter_Strom_Knoten_L = "2" Then
                            Label_Was_soll_Dargestellt_werden.Text = "u"
                            TabControl_3D.SelectedIndex = 1

                            TreeView_3D.SelectedNode.BackColor = Knoten_Selektiert_Back_Farbe
                            TreeView_3D.SelectedNode.ForeColor = Knoten_Selektiert_Fore_Farbe
                            If STRG_press_3D = False Then
                                Knoten_zum_Darstellen_der_Spannung()
                                zeichne_Spannungs_Daten_aus_3D()
                            End If
                        End If

                    End If

                End If


                ' darstellung von strom spannungsn welche nicht in zuvor gespeicherten knoten abgelegt sind
                If TreeView_3D.SelectedNode.Level = 1 And InStr(TreeView_3D.SelectedNode.Name, "Unterknoten_Strom_tmp1") Then
                    Label_Was_soll_Dargestellt_werden.Text = "i"

                    Knoten_zum_Darstellen_des_Strom() ' speicherort der getuunlen sweelte nam 
                    zeichne_Strom_Daten_aus_3D()
                End If

                If TreeView_3D.SelectedNode.Level = 1 And InStr(TreeView_3D.SelectedNode.Name, "Unterknoten_Strom_tmp2") Then
                    Label_Was_soll_Dargestellt_werden.Text = "u"

                    Knoten_zum_Darstellen_der_Spannung() ' speicherort der getuunlen sweelte nam 
                    zeichne_Spannungs_Daten_aus_3D()
                End If


                ' Every level-2 selection reaches this block too. "Unterknoten_Strom_tmp2" reduces
                ' to "2", while names without the "Unterknoten_Strom_tmp" prefix stay unchanged
                ' and match none of the cases.
                If TreeView_3D.SelectedNode.Level = 2 Then
                    Selektierter_Strom_Knoten_L = Replace(TreeView_3D.SelectedNode.Parent.Name, "Unterknoten_Strom_tmp", "")

                    If STRG_press_3D Then
                        Eltern_Knoten = TreeView_3D.SelectedNode.Parent.Text
                    Else
                        Eltern_Knoten = "-1"
                    End If

                    ' A suffix of "0" ends the handler without highlighting or drawing.
                    If Selektierter_Strom_Knoten_L = "0" Then
                        Exit Sub
                    ElseIf Selektierter_Strom_Knoten_L = "1" Then
                        Label_Was_soll_Dargestellt_werden.Text = "i"
                        TabControl_3D.SelectedIndex = 1

                        TreeView_3D.SelectedNode.BackColor = Knoten_Selektiert_Back_Farbe
                        TreeView_3D.SelectedNode.ForeColor = Knoten_Selektiert_Fore_Farbe
                        If STRG_press_3D Then

                        Else
                            Label_Was_soll_Dargestellt_werden.Text = "i"
                            Knoten_zum_Darstellen_des_Strom() ' speicherort der getuunlen sweelte nam   
                            zeichne_Strom_Daten_aus_3D()
                        End If

                        Exit Sub


                    ElseIf Selektierter_Strom_Knoten_L = "2" Then

                        Label_Was_soll_Dargestellt_werden.Text = "u"

                        TabControl_3D.SelectedIndex = 1
                        TreeView_3D.SelectedNode.BackColor = Knoten_Selektiert_Back_Farbe
                        TreeView_3D.SelectedNode.ForeColor = Knoten_Selektiert_Fore_Farbe

                        If STRG_press_3D = False Then
                            Label_Was_soll_Dargestellt_werden.Text = "u"
                            Knoten_zum_Darstellen_der_Spannung()

                            zeichne_Spannungs_Daten_aus_3D()
                        End If


                    End If

                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' The handler is empty, so no selection is ever cancelled here.
    ''' </summary>
    Private Sub TreeView_3D_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView_3D.BeforeSelect

    End Sub

    ''' <summary>
    ''' Returns the index of the child flagged IsSelected, under the model root for ebene 1 or under
    ''' its child at index GruppenKnoten for ebene 2. If the selected node is the third child, the
    ''' result is 2. Any other ebene, or no selected child, returns 0.
    ''' </summary>
    Public Function TreeView_3D_welcher_Knoten_ist_Ausgewählt(ebene As Integer, GruppenKnoten As Integer) As Integer
        Dim Index_Knoten_Ausgewählt As Integer
        If ebene = 1 Then

            For Each q As TreeNode In TreeView_3D.Nodes(Treeview_3D_Modelle).Nodes

                If q.IsSelected = True Then
                    Index_Knoten_Ausgewählt = q.Index
                    Exit For
                End If

            Next
        End If

        If ebene = 2 Then

            For Each q As TreeNode In TreeView_3D.Nodes(Treeview_3D_Modelle).Nodes(GruppenKnoten).Nodes

                If q.IsSelected = True Then
                    Index_Knoten_Ausgewählt = q.Index
                    Exit For
                End If

            Next
        End If
        Return Index_Knoten_Ausgewählt

    End Function
    ''' <summary>
    ''' Resets every descendant of n to a white background and black text, depth-first. n itself
    ''' keeps its colours, so calling this on each root clears everything except the roots.
    ''' </summary>
    Public Sub TreeView_3D_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(ByRef n As TreeNode)

        For Each unterknoten As TreeNode In n.Nodes

            unterknoten.BackColor = Color.White
            unterknoten.ForeColor = Color.Black

            TreeView_3D_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(unterknoten)

        Next
    End Sub

    ''' <summary>
    ''' Each key press in the tree overwrites the flag with whether Ctrl is part of that press:
    ''' pressing Ctrl alone sets it True, and the next key without Ctrl sets it False.
    ''' </summary>
    Private Sub TreeView_3D_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeView_3D.KeyDown

        STRG_press_3D = e.Control

    End Sub

End Class
