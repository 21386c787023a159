' Handles the 3D form's tree keyboard input, moving tree nodes by drag and drop, and drawing
' elements in UserControl11. Releasing Ctrl checks the three result groups for highlighted nodes,
' refuses a mix of groups, and collects the highlighted nodes for display. ItemDrag, DragEnter,
' DragOver and DragDrop run in sequence. DragOver only allows "Modell_Gruppe" nodes or the
' "Modelle" node as targets and moves the selection with the cursor; DragDrop then reparents the
' dragged node onto that selected node. Final drawing methods pass the drawn object's hash code on
' to a tree node, while preview methods keep it in Vorschau_Elemente_Hash_Codes so
' Entferne_Vorschau_Objekt can delete it.
Imports System.Windows.Forms.Integration
Imports System.Management

Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

#Region "Kopie"

#End Region
#Region "Allerlei"
    Private Sub TreeView_3D_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_3D.KeyUp
        ' Records whether Ctrl is held.
        STRG_press_3D = e.Control
        Dim tn As TreeNode

        ' Starts with one empty slot. Each highlighted node fills the last slot and the array then
        ' grows by one, so n collected nodes leave n+1 elements with a trailing Nothing. For
        ' example, two nodes give indices 0 and 1 filled and index 2 empty.
        Dim Punkt_Auswahl_3D(0) As TreeNode
        Dim check_3D As Boolean = False
        Dim check_i_f As Boolean = False
        Dim check_u_f As Boolean = False

        ' The mixing check runs only when the released key is Ctrl itself, not on other keys
        ' released while Ctrl is held.
        If e.KeyCode = Keys.ControlKey Then

            ' The children 0, 1 and 2 of the result group Treeview_3D_Ergebnisse_tmp hold the 3D,
            ' i(f) and u(f) results the messages below name.
            If TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes.Count <> 0 Then
                ' A group counts as selected as soon as one child has the highlight back colour.
                ' The loop stops at the first match because only the flag is needed here.
                For Each tn In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes
                    If tn.BackColor = Knoten_Selektiert_Back_Farbe Then
                        check_3D = True
                        Exit For
                    End If
                Next
            End If

            If TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes.Count <> 0 Then
                For Each tn In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes
                    If tn.BackColor = Knoten_Selektiert_Back_Farbe Then
                        check_i_f = True
                        Exit For
                    End If
                Next
            End If

            If TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes.Count <> 0 Then
                For Each tn In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes
                    If tn.BackColor = Knoten_Selektiert_Back_Farbe Then
                        check_u_f = True
                        Exit For
                    End If
                Next
            End If

            ' "=" binds tighter than "And", so each test means both flags are true. The pairs are
            ' tested in this order, so with all three groups highlighted only the 3D/i(f) message
            ' appears. Exit Sub leaves the method before the collection pass, so nothing is
            ' collected or drawn.
            If check_3D And check_i_f = True Then
                MessageBox.Show("Es können keine Ergebnisse gemischt werden !, 3D und i(f)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf check_3D And check_u_f = True Then
                MessageBox.Show("Es können keine Ergebnisse gemischt werden !, 3D und u(f)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf check_i_f And check_u_f = True Then
                MessageBox.Show("Es können keine Ergebnisse gemischt werden !, i(f) und u(f)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End If

        ' The second pass gathers the highlighted nodes in group order into the one shared array.
        ' Only the i(f) and u(f) branches copy that array into Knoten_zum_Darstellen, and only the
        ' u(f) branch calls zeichne_Spannungs_Daten_aus_3D.
        If e.KeyCode = Keys.ControlKey Then
            If check_3D = True Then
                For Each tn In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes
                    If tn.BackColor = Knoten_Selektiert_Back_Farbe Then
                        Punkt_Auswahl_3D(UBound(Punkt_Auswahl_3D)) = tn
                        ReDim Preserve Punkt_Auswahl_3D(UBound(Punkt_Auswahl_3D) + 1)
                    End If
                Next
            End If

            If check_i_f = True Then
                For Each tn In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes
                    If tn.BackColor = Knoten_Selektiert_Back_Farbe Then
                        Punkt_Auswahl_3D(UBound(Punkt_Auswahl_3D)) = tn
                        ReDim Preserve Punkt_Auswahl_3D(UBound(Punkt_Auswahl_3D) + 1)
                    End If
                Next
                ' Clone copies the array, trailing empty slot included, so Knoten_zum_Darstellen
                ' no longer changes with later ReDim calls on the local array.
                Knoten_zum_Darstellen = Punkt_Auswahl_3D.Clone
            End If

            If check_u_f = True Then
                For Each tn In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes
                    If tn.BackColor = Knoten_Selektiert_Back_Farbe Then
                        Punkt_Auswahl_3D(UBound(Punkt_Auswahl_3D)) = tn
                        ReDim Preserve Punkt_Auswahl_3D(UBound(Punkt_Auswahl_3D) + 1)
                    End If
                Next
                Knoten_zum_Darstellen = Punkt_Auswahl_3D.Clone
                zeichne_Spannungs_Daten_aus_3D()
            End If

        End If

    End Sub

#End Region

#Region "Drag and Drop Treeviews"

    ''' <summary>
    ''' The drop target is the selected node, not the node under the drop point, because DragOver
    ''' keeps SelectedNode on the node under the cursor. If nothing is selected, the dragged node
    ''' becomes a root node.
    ''' </summary>
    Sub TreeView_3D_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView_3D.DragDrop
        Dim targetTreeView As TreeView
        Dim targetNode As TreeNode
        Dim movingNode As TreeNode

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

            ' Get the target TreeView control.
            targetTreeView = CType(sender, TreeView)
            ' Get the TreeNode being dragged.
            movingNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            ' Get the target TreeNode at the specified point.
            targetNode = targetTreeView.SelectedNode
            ' Remove the moving node from its original ParentNode or TreeView.
            movingNode.Remove()
            ' Now add the moving node to the target node.
            If targetNode Is Nothing Then
                ' Add the moving node to TreeView.
                targetTreeView.Nodes.Add(movingNode)
            Else
                ' Add the moving node to the target node.
                targetNode.Nodes.Add(movingNode)
            End If

            ' Make sure the moving node is visible.
            movingNode.EnsureVisible()
            ' Selecting the moved node leaves the selection on the item that was just dropped.
            targetTreeView.SelectedNode = movingNode

            Dim Modell_Knoten As TreeNode = New TreeNode

            Modell_Knoten = Nothing

            ' A group that the move has emptied is removed. Exit Sub stops after the first empty
            ' "Modell_Gruppe" is removed, so at most one group is deleted per drop. Stopping there
            ' also avoids continuing to enumerate the collection that Remove just changed.
            For Each Modell_Knoten In TreeView_3D.Nodes(Treeview_3D_Modelle).Nodes
                If Modell_Knoten.Name = "Modell_Gruppe" And Modell_Knoten.GetNodeCount(False) = 0 Then
                    Modell_Knoten.Remove()
                    Exit Sub
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Passing True to GetDataPresent also accepts data that can be converted to a TreeNode. Any
    ''' other dragged data gets no drop effect.
    ''' </summary>
    Sub TreeView_3D_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView_3D.DragEnter

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' DragOver runs repeatedly while the mouse moves. Each call decides the allowed effect again
    ''' and moves the selection that DragDrop later uses as the target.
    ''' </summary>
    Sub TreeView_3D_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView_3D.DragOver
        Dim targetPoint As Point
        Dim targetNode As TreeNode
        Dim targetTreeView As TreeView
        Dim movingNode As TreeNode

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

            ' Get the target TreeView control.
            targetTreeView = CType(sender, TreeView)
            ' Get the client coordinate for this TreeView control.
            targetPoint = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            ' Get the target TreeNode at the specified point.
            targetNode = targetTreeView.GetNodeAt(targetPoint)

            If Not targetNode Is Nothing Then
                ' Only model group nodes, matched by Name, or the node whose Text is "Modelle" can
                ' receive a node. Every other node under the cursor refuses the drop.
                If targetNode.Name = "Modell_Gruppe" Or targetNode.Text = "Modelle" Then
                    e.Effect = DragDropEffects.Move
                Else
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
            Else
                ' The target node is null. Disallow drag-and-drop.
                e.Effect = DragDropEffects.None
                Exit Sub
            End If

            ' Make sure we aren't trying to drag a node onto a child node.
            If (Not (sender Is targetNode)) Then
                ' Set the selected node to the one at the location specified by the 
                ' targetPoint. Doing this means that the selection follows the position
                ' of the dragged item.
                targetTreeView.SelectedNode = targetNode

                ' Get the TreeNode being dragged.
                movingNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

                ' Walks from the target up through its parents to the root. If the dragged node is
                ' met, the target is that node or one of its descendants. For example, dragging
                ' group A over its child B finds B, then A, which matches, so the drop is refused
                ' and no loop can form in the tree.
                While Not targetNode Is Nothing
                    ' Check whether the moving node was dragged onto one of its children.
                    If Object.ReferenceEquals(targetNode, movingNode) Then
                        ' The node was dragged onto one of its child nodes. Disallow drag-and drop.
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                    targetNode = targetNode.Parent
                End While

            End If

            ' Allow drag-and-drop.
            e.Effect = DragDropEffects.Move
        End If

    End Sub

    ''' <summary>
    ''' The dragged item itself is the drag data, so the TreeNode format checked by the other
    ''' handlers is present. Move is the only effect offered.
    ''' </summary>
    Private Sub TreeView_3D_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView_3D.ItemDrag
        ' Set the drag node and initiate the DragDrop.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)

    End Sub

#End Region

#Region "Kopie neu"

    ''' <summary>
    ''' Draws the element in UserControl11 and receives a hash code that identifies the drawn
    ''' object. That code is stored with the new tree node by Erstelle_Knoten_für_ein_RLC. The
    ''' parallel and series variants draw the same way and differ only in the type string "RLC_Par"
    ''' or "RLC_Ser" given to the node.
    ''' </summary>
    Public Sub zeichne_ein_RLC_Par_Endgültig(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal R_Ser As String, ByVal L_Ser As String, ByVal C_Ser As String)
        Dim hash_code As String = UserControl11.zeichne_ein_RLC(label, x_start, y_start, z_start, x_ende, y_ende, z_ende)
        Erstelle_Knoten_für_ein_RLC(label, "RLC_Par", x_start, y_start, z_start, x_ende, y_ende, z_ende, R_Ser, L_Ser, C_Ser, hash_code)
    End Sub
    Public Sub zeichne_ein_RLC_Ser_Endgültig(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal R_Ser As String, ByVal L_Ser As String, ByVal C_Ser As String)
        Dim hash_code As String = UserControl11.zeichne_ein_RLC(label, x_start, y_start, z_start, x_ende, y_ende, z_ende)
        Erstelle_Knoten_für_ein_RLC(label, "RLC_Ser", x_start, y_start, z_start, x_ende, y_ende, z_ende, R_Ser, L_Ser, C_Ser, hash_code)
    End Sub
    ''' <summary>
    ''' The voltage and current source variants use their own drawing call and pass the type
    ''' "Spannung" or "Strom" together with the source settings and file path.
    ''' </summary>
    Public Sub zeichne_eine_Spannungsquelle_Endgültig(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal Quelle_oder_File As String, ByVal Amplitude As Double, ByVal Phase As Double, ByVal Innenwiderstand As Double, ByVal Pfad_für_Datei As String)
        Dim hash_code As String = UserControl11.zeichne_eine_SpannungsQuelle(label, x_start, y_start, z_start, x_ende, y_ende, z_ende)
        Erstelle_Knoten_für_eine_Quelle(label, "Spannung", x_start, y_start, z_start, x_ende, y_ende, z_ende, Quelle_oder_File, Amplitude, Phase, Innenwiderstand, Pfad_für_Datei, hash_code)
    End Sub
    Public Sub zeichne_eine_Stromquelle_Endgültig(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal Quelle_oder_File As String, ByVal Amplitude As Double, ByVal Phase As Double, ByVal Innenwiderstand As Double, ByVal Pfad_für_Datei As String)
        Dim hash_code As String = UserControl11.zeichne_eine_StromQuelle(label, x_start, y_start, z_start, x_ende, y_ende, z_ende)
        Erstelle_Knoten_für_eine_Quelle(label, "Strom", x_start, y_start, z_start, x_ende, y_ende, z_ende, Quelle_oder_File, Amplitude, Phase, Innenwiderstand, Pfad_für_Datei, hash_code)
    End Sub
    'VEL3 endgültig zeichnen Wire
    Public Sub zeichne_ein_Wire_Endgültig(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal radius As Double, ByVal show_mesh As Boolean, ByVal Haupt_oder_Gruppenknoten As Integer, ByVal Gruppenknoten_Name As String)
        Dim hash_code As String = ""

        ' The wire is drawn without a label; the label is only given to the tree node.
        ' Haupt_oder_Gruppenknoten and Gruppenknoten_Name are forwarded to node creation along
        ' with the wire's hash code.
        hash_code = UserControl11.zeiche_ein_Wire("", x_start, y_start, z_start, x_ende, y_ende, z_ende, radius)
        Erstelle_Knoten_für_ein_Wire(label, segmente, x_start, y_start, z_start, x_ende, y_ende, z_ende, radius, hash_code, Haupt_oder_Gruppenknoten, Gruppenknoten_Name)
    End Sub

    ''' <summary>
    ''' Preview methods only draw and store the returned code. They create no tree node. The field
    ''' holds one value, so each preview replaces the code of the previous one, which can then no
    ''' longer be deleted through Entferne_Vorschau_Objekt.
    ''' </summary>
    Public Sub zeichne_ein_RLC_Vorschau(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double)
        Vorschau_Elemente_Hash_Codes = UserControl11.zeichne_ein_RLC_Vorschau(x_start, y_start, z_start, x_ende, y_ende, z_ende)
    End Sub
    Public Sub zeichne_eine_Spannungsquelle_Vorschau(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double)
        Vorschau_Elemente_Hash_Codes = UserControl11.zeichne_eine_SpannungsQuelle_Vorschau(x_start, y_start, z_start, x_ende, y_ende, z_ende)
    End Sub
    Public Sub zeichne_eine_Stromquelle_Vorschau(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double)
        Vorschau_Elemente_Hash_Codes = UserControl11.zeichne_eine_StromQuelle_Vorschau(x_start, y_start, z_start, x_ende, y_ende, z_ende)
    End Sub
    'VEL3 Element Vorschau zeichnen Wire
    Public Sub zeichne_ein_Wire_Vorschau(ByVal label As String, ByVal segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal radius As Double, ByVal show_mesh As Boolean)
        Vorschau_Elemente_Hash_Codes = UserControl11.zeichne_wire_Vorschau(x_start, y_start, z_start, x_ende, y_ende, z_ende, radius)
    End Sub
#End Region

    ''' <summary>
    ''' Deletes the marker objects listed in Punkte when Punkte is set. The field is not cleared
    ''' afterwards, so a later call passes the same list again.
    ''' </summary>
    Public Sub Entferne_Markierungs_Punkte()
        If Not IsNothing(Punkte) Then
            UserControl11.Loesche_erstellte_Ojekte(Punkte)
        End If
    End Sub

    Public Sub Entferne_Vorschau_Objekt()
        ' The field is reset after deletion, so a second call does nothing until a new preview is
        ' drawn.
        If Vorschau_Elemente_Hash_Codes <> Nothing Then
            UserControl11.Loesche_ein_erstelltes_Ojekt(Vorschau_Elemente_Hash_Codes)
            Vorschau_Elemente_Hash_Codes = Nothing
        End If

    End Sub

End Class
