' Runs the 3D tree view's context menu: it shows an object's properties, deletes selected,
' unselected or all objects, and groups or ungroups model nodes. A node's Name holds a
' comma-separated description of its object, and its Tag holds a slash-separated value whose
' second field is handed to UserControl11 to delete the matching 3D object before the node is
' removed. The delete and grouping handlers share one collecting pattern. The recursive collector
' methods walk every root's subtree and append matching leaves to a growable TreeNode array that
' always ends with one empty slot. After each delete, group nodes left without children under the
' model root are swept away, while grouping and ungrouping only clone and remove tree nodes and
' leave the 3D objects in UserControl11 as they are.
Imports VEL3_decomp

Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

#Region "attribute"
#End Region
#Region "Kontext_menü"
    ''' <summary>
    ''' Fills the input window from the selected node's comma-separated Name, choosing the form
    ''' section by field 0 (kind) and field 1 (subtype); nodes under a "Unterknoten_Strom" parent
    ''' instead open the docked properties panel.
    ''' </summary>
    Private Sub EigenschaftenSelectedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EigenschaftenSelectedToolStripMenuItem.Click
        ' The panel is docked and hidden first, so it only stays visible in the
        ' "Unterknoten_Strom" branch.
        Panel_3D_Knoten_Eigenschaften.Dock = DockStyle.Fill
        Panel_3D_Knoten_Eigenschaften.Visible = False
        ' InStr returns the 1-based position or 0, and a nonzero position counts as True, so any
        ' parent name containing the text matches, not just an exact name.
        If InStr(TreeView_3D.SelectedNode.Parent.Name, "Unterknoten_Strom") Then

            Panel_3D_Knoten_Eigenschaften.Visible = True
            Suche_Selektierten_Knoten_und_die_Eigenschaften_3D_für_2D_Strom_Spannung(TreeView_3D.SelectedNode, True)

        Else
            ' The tree is disabled while an object's properties are edited; nothing in this
            ' handler enables it again.
            TreeView_3D.Enabled = False
            Dim colect_selected_Knoten As TreeNode = TreeView_3D.SelectedNode
            ' Expected field layout: 0 kind, 1 subtype, 2 segment count, 3 to 5 start x/y/z, 6 to
            ' 8 end x/y/z; fields from 9 on depend on the kind.
            Dim token As String() = colect_selected_Knoten.Name.Split(",")
            If token(0) = "GW" Then
                ' Each branch fills the window only when it is not already showing, so an open
                ' edit is never overwritten by a second click.
                If Not Container_3D_Eingabefenster.Visible Then
                    ' The node's Tag is kept in the window so the object it describes can be found
                    ' again from there.
                    Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = CType(colect_selected_Knoten.Tag, String)
                    Container_3D_Eingabefenster.Text = "properties Wire"
                    Container_3D_Eingabefenster.wire_Name_TextBox.Text = colect_selected_Knoten.Text
                    Container_3D_Eingabefenster.wire_segmente_TextBox.Text = token(2)
                    Container_3D_Eingabefenster.wire_x_start_TextBox.Text = token(3)
                    Container_3D_Eingabefenster.wire_y_start_TextBox.Text = token(4)
                    Container_3D_Eingabefenster.wire_z_start_TextBox.Text = token(5)
                    Container_3D_Eingabefenster.wire_x_ende_TextBox.Text = token(6)
                    Container_3D_Eingabefenster.wire_y_ende_TextBox.Text = token(7)
                    Container_3D_Eingabefenster.wire_z_ende_TextBox.Text = token(8)
                    ' Field 9 is doubled for the diameter box, so a stored "0.5" shows as 1; a
                    ' field that does not convert to Double throws here.
                    Container_3D_Eingabefenster.wire_durchmesser_TextBox.Text = CType(token(9), Double) * 2
                    Container_3D_Eingabefenster.Show(Me)
                    Container_3D_Eingabefenster.Visible = True
                End If
            End If
            If token(0) = "EX" AndAlso token(1) = "Strom" Then
                If Not Container_3D_Eingabefenster.Visible Then
                    Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = CType(colect_selected_Knoten.Tag, String)
                    Container_3D_Eingabefenster.Text = "properties Stromquelle"
                    Container_3D_Eingabefenster.Stromquelle_Name_TextBox.Text = colect_selected_Knoten.Text
                    Container_3D_Eingabefenster.wire_segmente_TextBox.Text = token(2)
                    Container_3D_Eingabefenster.Stromquelle_x_start_TextBox.Text = token(3)
                    Container_3D_Eingabefenster.Stromquelle_y_start_TextBox.Text = token(4)
                    Container_3D_Eingabefenster.Stromquelle_z_start_TextBox.Text = token(5)
                    Container_3D_Eingabefenster.Stromquelle_x_ende_TextBox.Text = token(6)
                    Container_3D_Eingabefenster.Stromquelle_y_ende_TextBox.Text = token(7)
                    Container_3D_Eingabefenster.Stromquelle_z_ende_TextBox.Text = token(8)

                    ' Fields from 10 on carry their label as a prefix, and Replace strips it to
                    ' leave the value, for example "Quelle_oder_FileQuelle" becomes "Quelle"; any
                    ' other remainder selects the file option.
                    If Replace(token(10), "Quelle_oder_File", "") = "Quelle" Then
                        Container_3D_Eingabefenster.Strom_Single_RadioButton.Checked = True
                        Container_3D_Eingabefenster.Strom_File_RadioButton.Checked = False
                    Else
                        Container_3D_Eingabefenster.Strom_Single_RadioButton.Checked = False
                        Container_3D_Eingabefenster.Strom_File_RadioButton.Checked = True
                    End If

                    ' "Amplitude1.5" becomes "1.5"; the same stripping applies to phase, internal
                    ' resistance and file path.
                    Container_3D_Eingabefenster.Stromquelle_Amplitude_TextBox.Text = Replace(token(11), "Amplitude", "")
                    Container_3D_Eingabefenster.Stromquelle_Phase_TextBox.Text = Replace(token(12), "Phase", "")
                    Container_3D_Eingabefenster.Stromquelle_Innenwiderstand_TextBox.Text = Replace(token(13), "Innenwiderstand", "")
                    Container_3D_Eingabefenster.Stromquelle_3D_Datei_Pfad.Text = Replace(token(14), "Pfad_für_Datei", "")

                    Container_3D_Eingabefenster.Show(Me)
                    Container_3D_Eingabefenster.Visible = True
                End If
            End If
            If token(0) = "EX" AndAlso token(1) = "Spannung" Then
                If Not Container_3D_Eingabefenster.Visible Then
                    Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = CType(colect_selected_Knoten.Tag, String)
                    Container_3D_Eingabefenster.Text = "properties Spannungsquelle"
                    Container_3D_Eingabefenster.Spannungsquelle_Name_TextBox.Text = colect_selected_Knoten.Text
                    Container_3D_Eingabefenster.wire_segmente_TextBox.Text = token(2)
                    Container_3D_Eingabefenster.Spannungsquelle_x_start_TextBox.Text = token(3)
                    Container_3D_Eingabefenster.Spannungsquelle_y_start_TextBox.Text = token(4)
                    Container_3D_Eingabefenster.Spannungsquelle_z_start_TextBox.Text = token(5)
                    Container_3D_Eingabefenster.Spannungsquelle_x_ende_TextBox.Text = token(6)
                    Container_3D_Eingabefenster.Spannungsquelle_y_ende_TextBox.Text = token(7)
                    Container_3D_Eingabefenster.Spannungsquelle_z_ende_TextBox.Text = token(8)

                    If Replace(token(10), "Quelle_oder_File", "") = "Quelle" Then
                        Container_3D_Eingabefenster.Spg_Single_RadioButton.Checked = True
                        Container_3D_Eingabefenster.Spg_File_RadioButton.Checked = False
                    Else
                        Container_3D_Eingabefenster.Spg_Single_RadioButton.Checked = False
                        Container_3D_Eingabefenster.Spg_File_RadioButton.Checked = True
                    End If

                    Container_3D_Eingabefenster.Spannungsquelle_Amplitude_TextBox.Text = Replace(token(11), "Amplitude", "")
                    Container_3D_Eingabefenster.Spannungsquelle_Phase_TextBox.Text = Replace(token(12), "Phase", "")
                    Container_3D_Eingabefenster.Spannungsquelle_Innenwiderstand_TextBox.Text = Replace(token(13), "Innenwiderstand", "")
                    Container_3D_Eingabefenster.Spannungsquelle_3D_Datei_Pfad.Text = Replace(token(14), "Pfad_für_Datei", "")

                    Container_3D_Eingabefenster.Show(Me)
                    Container_3D_Eingabefenster.Visible = True
                End If
            End If

            ' RLC nodes skip field 9 and read R, L and C from fields 10 to 12, each with its own
            ' "_Ser" or "_Par" label removed.
            If token(0) = "LD" AndAlso token(1) = "RLC_Ser" Then
                If Not Container_3D_Eingabefenster.Visible Then
                    Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = CType(colect_selected_Knoten.Tag, String)
                    Container_3D_Eingabefenster.Text = "properties RLC Seriel"
                    Container_3D_Eingabefenster.RLC_Ser_Name_TextBox.Text = colect_selected_Knoten.Text
                    Container_3D_Eingabefenster.wire_segmente_TextBox.Text = token(2)
                    Container_3D_Eingabefenster.RLC_Ser_x_start_TextBox.Text = token(3)
                    Container_3D_Eingabefenster.RLC_Ser_y_start_TextBox.Text = token(4)
                    Container_3D_Eingabefenster.RLC_Ser_z_start_TextBox.Text = token(5)
                    Container_3D_Eingabefenster.RLC_Ser_x_ende_TextBox.Text = token(6)
                    Container_3D_Eingabefenster.RLC_Ser_y_ende_TextBox.Text = token(7)
                    Container_3D_Eingabefenster.RLC_Ser_z_ende_TextBox.Text = token(8)


                    Container_3D_Eingabefenster.RLC_Ser_R_TextBox.Text = Replace(token(10), "R_Ser", "")
                    Container_3D_Eingabefenster.RLC_Ser_L_TextBox.Text = Replace(token(11), "L_Ser", "")
                    Container_3D_Eingabefenster.RLC_Ser_C_TextBox.Text = Replace(token(12), "C_Ser", "")


                    Container_3D_Eingabefenster.Show(Me)
                    Container_3D_Eingabefenster.Visible = True
                End If
            End If
            If token(0) = "LD" AndAlso token(1) = "RLC_Par" Then
                If Not Container_3D_Eingabefenster.Visible Then
                    Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = CType(colect_selected_Knoten.Tag, String)
                    Container_3D_Eingabefenster.Text = "properties RLC Parallel"
                    Container_3D_Eingabefenster.RLC_Par_Name_TextBox.Text = colect_selected_Knoten.Text
                    Container_3D_Eingabefenster.wire_segmente_TextBox.Text = token(2)
                    Container_3D_Eingabefenster.RLC_Par_x_start_TextBox.Text = token(3)
                    Container_3D_Eingabefenster.RLC_Par_y_start_TextBox.Text = token(4)
                    Container_3D_Eingabefenster.RLC_Par_z_start_TextBox.Text = token(5)
                    Container_3D_Eingabefenster.RLC_Par_x_ende_TextBox.Text = token(6)
                    Container_3D_Eingabefenster.RLC_Par_y_ende_TextBox.Text = token(7)
                    Container_3D_Eingabefenster.RLC_Par_z_ende_TextBox.Text = token(8)
                    Container_3D_Eingabefenster.RLC_Par_R_TextBox.Text = Replace(token(10), "R_Par", "")
                    Container_3D_Eingabefenster.RLC_Par_L_TextBox.Text = Replace(token(11), "L_Par", "")
                    Container_3D_Eingabefenster.RLC_Par_C_TextBox.Text = Replace(token(12), "C_Par", "")

                    Container_3D_Eingabefenster.Show(Me)
                    Container_3D_Eingabefenster.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected leaf, first from UserControl11 through the second Tag field and then
    ''' from the tree, and afterwards drops groups that became empty.
    ''' </summary>
    Private Sub DeletelSelectedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeletelSelectedToolStripMenuItem.Click
        ' The collector writes each match into the last slot and then grows the array by one, so
        ' after k matches there are k+1 slots with the last one empty; two matches give UBound 2
        ' and the loop below runs x = 0 to 1.
        Dim Anzahl_der_Ausgewählten_Parent_Knoten(0) As TreeNode
        Dim Knoten_TAG As String()
        Dim colect_selected_Knoten As New TreeNode()
        ' Each root node is walked with its whole subtree, so selected leaves inside groups are
        ' found as well.
        For Each colect_selected_Knoten In TreeView_3D.Nodes
            Call TreeView_3D_Anzahl_der_Ausgewählten_Knoten(colect_selected_Knoten, Anzahl_der_Ausgewählten_Parent_Knoten)
        Next
        ' An empty first slot means nothing matched, and the handler does nothing.
        If Not Anzahl_der_Ausgewählten_Parent_Knoten(0) Is Nothing Then
            For x As Integer = 0 To UBound(Anzahl_der_Ausgewählten_Parent_Knoten) - 1
                ' The Tag must contain at least one "/"; its second field is what UserControl11
                ' receives to delete the object.
                Knoten_TAG = Anzahl_der_Ausgewählten_Parent_Knoten(x).Tag.split("/")
                UserControl11.Loesche_ein_erstelltes_Ojekt(Knoten_TAG(1))
                Anzahl_der_Ausgewählten_Parent_Knoten(x).Remove()
            Next
' The scan restarts from the first group after every removal, so it never keeps enumerating a
' collection it has just changed. It ends when a full pass finds no group without descendants.
' Only direct children of the model root are checked.
l1:
            For Each colect_selected_Knoten In TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes
                If colect_selected_Knoten.Name = "Modell_Gruppe" And colect_selected_Knoten.GetNodeCount(True) = 0 Then
                    colect_selected_Knoten.Remove()
                    GoTo l1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the single-selection delete: collect the selected leaves, delete each object
    ''' and node, then sweep empty groups.
    ''' </summary>
    Private Sub DeleteAllSelectedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteAllSelectedToolStripMenuItem.Click
        Dim Anzahl_der_Ausgewählten_Parent_Knoten(0) As TreeNode
        Dim Knoten_TAG As String()
        Dim colect_selected_Knoten As New TreeNode()
        For Each colect_selected_Knoten In TreeView_3D.Nodes
            Call TreeView_3D_Anzahl_der_Ausgewählten_Knoten(colect_selected_Knoten, Anzahl_der_Ausgewählten_Parent_Knoten)
        Next
        If Not Anzahl_der_Ausgewählten_Parent_Knoten(0) Is Nothing Then
            For x As Integer = 0 To UBound(Anzahl_der_Ausgewählten_Parent_Knoten) - 1
                Knoten_TAG = Anzahl_der_Ausgewählten_Parent_Knoten(x).Tag.split("/")
                UserControl11.Loesche_ein_erstelltes_Ojekt(Knoten_TAG(1))
                Anzahl_der_Ausgewählten_Parent_Knoten(x).Remove()
            Next
l1:
            For Each colect_selected_Knoten In TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes
                If colect_selected_Knoten.Name = "Modell_Gruppe" And colect_selected_Knoten.GetNodeCount(True) = 0 Then
                    colect_selected_Knoten.Remove()
                    GoTo l1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Uses the collector for unselected leaves, so everything except the selection is deleted;
    ''' leaves without "/" in their Tag and the ground plane node are never collected here.
    ''' </summary>
    Private Sub DeleteAllUnSelectedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteAllUnSelectedToolStripMenuItem.Click
        Dim Anzahl_der_Ausgewählten_Parent_Knoten(0) As TreeNode
        Dim Knoten_TAG As String()
        Dim colect_selected_Knoten As New TreeNode()
        For Each colect_selected_Knoten In TreeView_3D.Nodes
            Call TreeView_3D_Anzahl_der_Nicht_Ausgewählten_Knoten(colect_selected_Knoten, Anzahl_der_Ausgewählten_Parent_Knoten)
        Next
        ' The array again ends with an empty slot, so the loop stops one short of UBound.
        If Not Anzahl_der_Ausgewählten_Parent_Knoten(0) Is Nothing Then
            For x As Integer = 0 To UBound(Anzahl_der_Ausgewählten_Parent_Knoten) - 1
                Knoten_TAG = Anzahl_der_Ausgewählten_Parent_Knoten(x).Tag.split("/")
                UserControl11.Loesche_ein_erstelltes_Ojekt(Knoten_TAG(1))
                Anzahl_der_Ausgewählten_Parent_Knoten(x).Remove()
            Next
l1:
            For Each colect_selected_Knoten In TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes
                If colect_selected_Knoten.Name = "Modell_Gruppe" And colect_selected_Knoten.GetNodeCount(True) = 0 Then
                    colect_selected_Knoten.Remove()
                    GoTo l1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears the whole 3D container, then empties the five root nodes; the roots themselves stay
    ''' so later code can still reach them by key.
    ''' </summary>
    Private Sub DeleteAllModellsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteAllModellsToolStripMenuItem.Click
        UserControl11.Loesche_gesamten_3D_Container()
        TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Clear()
        TreeView_3D.Nodes.Item(Treeview_3D_Ports).Nodes.Clear()
        TreeView_3D.Nodes.Item(Treeview_3D_Quellen).Nodes.Clear()
        TreeView_3D.Nodes.Item(Treeview_3D_RLC).Nodes.Clear()
        TreeView_3D.Nodes.Item(Treeview_3D_GND_Plane).Nodes.Clear()
    End Sub
    ''' <summary>
    ''' Asks for a group name, adds a new "Modell_Gruppe" node under the model root, moves every
    ''' selected leaf into it and leaves the new group selected and expanded.
    ''' </summary>
    Private Sub create_model_group_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles create_model_group_ToolStripMenuItem.Click
        Dim temp_name As String = ""
        Dim Input_fenster As New my_InputBox
        ' Cancel leaves the tree unchanged; the name is returned through temp_name.
        If Input_fenster.ShowDialog("name : ", "name for new group", temp_name, "KabelSalat") = DialogResult.Cancel Then

        Else
            Dim model_group As New TreeNode
            model_group.Text = temp_name
            model_group.Name = "Modell_Gruppe"
            ' The tag is the child count of the first root node at the moment the group is
            ' created, followed by "/0" (no 3D object), so it splits on "/" as the tags of the
            ' other nodes do.
            model_group.Tag = TreeView_3D.Nodes(0).Nodes.Count & "/0"
            model_group.SelectedImageIndex = 0
            model_group.ImageIndex = 0
            ' Add returns the new node's index, which is used below to reach the group again.
            Dim inser_index As Integer = TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Add(model_group)
            Dim Anzahl_der_Ausgewählten_Parent_Knoten(0) As TreeNode

            Dim colect_selected_Knoten As TreeNode
            For Each colect_selected_Knoten In TreeView_3D.Nodes
                ' Collection runs after the group is added, and the new group is empty and not
                ' selected at that point.
                Call TreeView_3D_Anzahl_der_Ausgewählten_Knoten(colect_selected_Knoten, Anzahl_der_Ausgewählten_Parent_Knoten)
            Next
            If Not Anzahl_der_Ausgewählten_Parent_Knoten(0) Is Nothing Then
                For x As Integer = 0 To UBound(Anzahl_der_Ausgewählten_Parent_Knoten) - 1
                    Dim new_model As New TreeNode
                    ' Clones are added under the group, with the colors reset to white and black
                    ' so the selection highlight does not carry over.
                    new_model = CType(Anzahl_der_Ausgewählten_Parent_Knoten(x).Clone, TreeNode)
                    new_model.BackColor = Color.White
                    new_model.ForeColor = Color.Black
                    TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Item(inser_index).Nodes.Add(new_model)
                Next
                ' Selecting and expanding happen before the originals are removed, while the group
                ' already holds its clones.
                TreeView_3D.SelectedNode = TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Item(inser_index)
                TreeView_3D.SelectedNode.Expand()
                ' The original nodes are removed only after all clones exist, so no selected node
                ' is lost partway through.
                For x As Integer = 0 To UBound(Anzahl_der_Ausgewählten_Parent_Knoten) - 1
                    Anzahl_der_Ausgewählten_Parent_Knoten(x).Remove()
                Next


            End If


        End If

    End Sub
    ''' <summary>
    ''' Moves the children of the selected group up to the model root as clones with reset colors,
    ''' then removes the group along with its original children.
    ''' </summary>
    Private Sub separate_model_group_ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles separate_model_group_ToolStripMenuItem.Click
        Dim model_group As New TreeNode : Dim clear_node As New TreeNode
        model_group = Nothing
        ' Only direct children of the model root named "Modell_Gruppe" and currently selected are
        ' considered; Exit For leaves model_group on the match.
        For Each model_group In TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes
            If model_group.Name = "Modell_Gruppe" And model_group.IsSelected Then
                clear_node = CType(model_group.Clone, TreeNode)
                Exit For
            End If
        Next
        ' The clone serves only as a found flag: its Text stays empty unless a selected group was
        ' found and that group has a name.
        If clear_node.Text = "" Then
        Else
            ' The group's children are copied by index into the model root's own collection, so
            ' they end up beside the other top-level models.
            For Each select_node As TreeNode In TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes(model_group.Index).Nodes
                Dim new_model As New TreeNode
                new_model = CType(select_node.Clone, TreeNode)
                new_model.BackColor = Color.White
                new_model.ForeColor = Color.Black
                TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes.Add(new_model)

            Next

            ' Removing the group also removes its original children, so only the clones remain.
            model_group.Remove()
        End If

    End Sub
    ''' <summary>
    ''' Depth-first walk that appends every leaf (a node with no descendants) that is either
    ''' selected or painted with the selection back color, then recurses into the children.
    ''' </summary>
    Public Sub TreeView_3D_Anzahl_der_Ausgewählten_Knoten(ByRef n As TreeNode, ByRef n_colect() As TreeNode)
        ' The two color and selection tests use Or, so both are always evaluated.
        If n.GetNodeCount(True) = 0 AndAlso (n.BackColor = Knoten_Selektiert_Back_Farbe Or n.IsSelected) Then
            ' Write into the current empty last slot, then ReDim Preserve to open the next one;
            ' this keeps the trailing empty slot that callers rely on.
            n_colect(UBound(n_colect)) = n
            ReDim Preserve n_colect(UBound(n_colect) + 1)
        End If

        Dim n_ As TreeNode
        For Each n_ In n.Nodes
            TreeView_3D_Anzahl_der_Ausgewählten_Knoten(n_, n_colect)
        Next
    End Sub
    ''' <summary>
    ''' This fills the array the same way as the collector above, leaving a trailing empty slot.
    ''' Only un-selected leaves that carry a 3D object ("hash/hash" Tag) are taken, not the ground node.
    ''' </summary>
    Public Sub TreeView_3D_Anzahl_der_Nicht_Ausgewählten_Knoten(ByRef n As TreeNode, ByRef n_colect() As TreeNode)
        If n.GetNodeCount(True) = 0 AndAlso InStr(CStr(n.Tag), "/") > 0 AndAlso n.Name <> "GND_Plane" AndAlso Not (n.BackColor = Knoten_Selektiert_Back_Farbe Or n.IsSelected) Then
            n_colect(UBound(n_colect)) = n
            ReDim Preserve n_colect(UBound(n_colect) + 1)
        End If

        Dim n_ As TreeNode
        For Each n_ In n.Nodes
            TreeView_3D_Anzahl_der_Nicht_Ausgewählten_Knoten(n_, n_colect)
        Next
    End Sub
    ''' <summary>
    ''' Starts a fresh one-slot array for the copy buffer and runs the
    ''' Anzahl_der_Ausgewählten_Knoten method over each root, so any earlier copy contents are
    ''' discarded first.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        copy_Knoten_Ergebnisse_3D = New TreeNode(0) {}
        Dim colect_selected_Knoten As TreeNode
        For Each colect_selected_Knoten In TreeView_3D.Nodes
            Call Anzahl_der_Ausgewählten_Knoten(colect_selected_Knoten, copy_Knoten_Ergebnisse_3D)
        Next

    End Sub
#End Region
End Class
