' Connects the inductor impedance view's axis boxes, scale buttons, context menu and model menu to
' the drawing routines of the Container_Modelle form. Axis text boxes take a value on Enter, pass
' it through wandle_text_mit_n_p_f_in_ENG, and redraw only when the result is numeric. The
' autoscale items pick a highlighted sibling of the clicked tree node and store it in
' vorschau_letzter_Node_der_selektiert_wurde. Induktor_Autoscale then fills the axis boxes from
' that node's data range and redraws the highlighted siblings. A node counts as highlighted when
' its BackColor equals Knoten_Selektiert_Back_Farbe, not when it is the TreeView selection. The
' spice-model item accepts exactly one found data node and shows Inductor_Panel describing it.
Option Explicit On
Imports VEL3.DB_Modelle

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "Menue Modelle data einlesen und zeichnen --------- einlesen und zeichnen"

    ''' <summary>
    ''' Sets the upper magnitude limit. The redraw reads the limit back from this box, so the
    ''' converted text is written into the box before the numeric check. Other keys only edit the
    ''' text and redraw nothing.
    ''' </summary>
    Private Sub TextBox_Mag_Max_Impedanz_Inductor_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Mag_Max_Impedanz_Inductor.KeyUp

        If e.KeyCode = Keys.Enter Then
            ' The converted text replaces what was typed, so a value that fails IsNumeric stays
            ' visible for correction and the plot keeps its previous scaling.
            Me.TextBox_Mag_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(Me.TextBox_Mag_Max_Impedanz_Inductor.Text)
            If IsNumeric(Me.TextBox_Mag_Max_Impedanz_Inductor.Text) = True Then
                zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lower frequency limit; it follows the same Enter, convert, check and redraw sequence as the
    ''' magnitude box.
    ''' </summary>
    Private Sub TextBox_Frequenz_Min_Impedanz_Inductor_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Frequenz_Min_Impedanz_Inductor.KeyUp

        If e.KeyCode = Keys.Enter Then
            Me.TextBox_Frequenz_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(Me.TextBox_Frequenz_Min_Impedanz_Inductor.Text)
            If IsNumeric(Me.TextBox_Frequenz_Min_Impedanz_Inductor.Text) = True Then
                zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Upper frequency limit; the value only takes effect through the redraw, which runs only when
    ''' the converted text is numeric.
    ''' </summary>
    Private Sub TextBox_Frequenz_Max_Impedanz_Inductor_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Frequenz_Max_Impedanz_Inductor.KeyUp

        If e.KeyCode = Keys.Enter Then
            Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text)
            If IsNumeric(Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text) = True Then
                zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lower phase limit, handled with the same Enter and IsNumeric gate.
    ''' </summary>
    Private Sub TextBox_Phase_Min_Impedanz_Inductor_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Phase_Min_Impedanz_Inductor.KeyUp

        If e.KeyCode = Keys.Enter Then
            Me.TextBox_Phase_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(Me.TextBox_Phase_Min_Impedanz_Inductor.Text)
            If IsNumeric(Me.TextBox_Phase_Min_Impedanz_Inductor.Text) = True Then
                zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Upper phase limit, handled with the same Enter and IsNumeric gate.
    ''' </summary>
    Private Sub TextBox_Phase_Max_Impedanz_Inductor_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Phase_Max_Impedanz_Inductor.KeyUp

        If e.KeyCode = Keys.Enter Then
            Me.TextBox_Phase_Max_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(Me.TextBox_Phase_Max_Impedanz_Inductor.Text)
            If IsNumeric(Me.TextBox_Phase_Max_Impedanz_Inductor.Text) = True Then
                zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The scale radio buttons carry no value of their own here. Each click just redraws, and the
    ''' drawing routine reads which button is checked.
    ''' </summary>
    Private Sub RadioButton_lin_Mag_Impedanz_Inductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_lin_Mag_Impedanz_Inductor.Click
        zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
    End Sub

    Private Sub RadioButton_log_Mag_Impedanz_Inductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_log_Mag_Impedanz_Inductor.Click
        zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
    End Sub

    Private Sub RadioButton_Lin_Phase_Impedanz_Inductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Lin_Phase_Impedanz_Inductor.Click
        zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
    End Sub

    Private Sub RadioButton_Log_Phase_Impedanz_Inductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Log_Phase_Impedanz_Inductor.Click
        zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
    End Sub

    Private Sub RadioButton_X_Achse_Lin_Impedanz_Inductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_X_Achse_Lin_Impedanz_Inductor.Click
        zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
    End Sub

    Private Sub RadioButton_X_Achse_Log_Impedanz_Inductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_X_Achse_Log_Impedanz_Inductor.Click
        zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
    End Sub

#End Region

#Region "Menue Modelle Zeichnung"

    ''' <summary>
    ''' The menu item's caption doubles as the on/off state. It flips between "data points on" and
    ''' "data points off" whenever a node was previously selected, even when the redraw below is
    ''' then skipped.
    ''' </summary>
    Private Sub ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Click
        If IsNothing(vorschau_letzter_Node_der_selektiert_wurde) = True Then Exit Sub
        If Me.ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Text = "data points on" Then
            Me.ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Text = "data points off"
        Else
            Me.ShowDataPointsToolStripMenuItem_Induktor_Mue_Daten.Text = "data points on"
        End If
        ' Only level-2 nodes (data nodes under a parent) are redrawn. A previously selected node
        ' at another level changes the caption but draws nothing.
        If vorschau_letzter_Node_der_selektiert_wurde.Level <> 2 Then Exit Sub
        Dim Knoten_Parent As My_Modelle_Node = vorschau_letzter_Node_der_selektiert_wurde.Parent
        ' The list starts with one slot, and a new empty slot is appended after each match. With
        ' two highlighted siblings the array has three entries and the last is Nothing, so the
        ' receiving routine gets this trailing empty slot.
        Dim ausgabe_Knoten(0) As My_Modelle_Node

        Dim i As Integer
        For i = 0 To Knoten_Parent.GetNodeCount(False) - 1
            If Knoten_Parent.Nodes(i).BackColor = Knoten_Selektiert_Back_Farbe Then
                ausgabe_Knoten(UBound(ausgabe_Knoten)) = DirectCast(Knoten_Parent.Nodes(i), My_Modelle_Node)
                ReDim Preserve ausgabe_Knoten(UBound(ausgabe_Knoten) + 1)
            End If
        Next
        Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(ausgabe_Knoten)

    End Sub

    ''' <summary>
    ''' The node is resolved only on tab index 0 and when the clicked node sits at level 2. In every
    ''' other case node_selected stays Nothing, and the shared preview node is reset to Nothing
    ''' before autoscaling is skipped.
    ''' </summary>
    Private Sub autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_x_y_ToolStripMenuItem_Induktor_Mue_Daten.Click
        Dim node_selected As My_Modelle_Node = Nothing
        If Me.TabControl_Induktivitaet_Kurven.SelectedIndex = 0 Then
            If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) = True Then Exit Sub
            If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 2 Then
                ' The loop assigns before it tests, so the first highlighted sibling wins. If none
                ' is highlighted, the last sibling is still assigned when the loop ends and is
                ' used instead.
                For Each node In aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Nodes
                    node_selected = node
                    If node_selected.BackColor = Knoten_Selektiert_Back_Farbe Then Exit For
                Next
            End If
        End If
        ' Overwrites the shared preview node that Induktor_Autoscale and the data-points toggle
        ' read, so this runs before the autoscale call.
        vorschau_letzter_Node_der_selektiert_wurde = node_selected
        If IsNothing(vorschau_letzter_Node_der_selektiert_wurde) = False Then
            Induktor_Autoscale("xy", vorschau_letzter_Node_der_selektiert_wurde)
        End If

    End Sub

    ''' <summary>
    ''' Same node resolution as the xy item, but only the frequency axis is rescaled.
    ''' </summary>
    Private Sub autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_x_ToolStripMenuItem_Induktor_Mue_Daten.Click
        Dim node_selected As My_Modelle_Node = Nothing
        If Me.TabControl_Induktivitaet_Kurven.SelectedIndex = 0 Then
            If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) = True Then Exit Sub
            If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 2 Then
                For Each node In aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Nodes
                    node_selected = node
                    If node_selected.BackColor = Knoten_Selektiert_Back_Farbe Then Exit For
                Next
            End If
        End If
        vorschau_letzter_Node_der_selektiert_wurde = node_selected
        If IsNothing(vorschau_letzter_Node_der_selektiert_wurde) = False Then
            Induktor_Autoscale("x", vorschau_letzter_Node_der_selektiert_wurde)
        End If

    End Sub

    ''' <summary>
    ''' Same node resolution as the xy item, but only the magnitude and phase axes are rescaled.
    ''' </summary>
    Private Sub autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoscale_y_ToolStripMenuItem_Induktor_Mue_Daten.Click
        Dim node_selected As My_Modelle_Node = Nothing
        If Me.TabControl_Induktivitaet_Kurven.SelectedIndex = 0 Then
            If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) = True Then Exit Sub
            If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 2 Then
                For Each node In aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Nodes
                    node_selected = node
                    If node_selected.BackColor = Knoten_Selektiert_Back_Farbe Then Exit For
                Next
            End If
        End If
        vorschau_letzter_Node_der_selektiert_wurde = node_selected
        If IsNothing(vorschau_letzter_Node_der_selektiert_wurde) = False Then
            Induktor_Autoscale("y", vorschau_letzter_Node_der_selektiert_wurde)
        End If

    End Sub

    ''' <summary>
    ''' MouseClick fires on button release. Only the right button opens the shared context menu,
    ''' placed at the click point in the picture box's own coordinates.
    ''' </summary>
    Private Sub PictureBox_Mag_Impedanz_Inductor_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Mag_Impedanz_Inductor.MouseClick
        'rechte Maus Taste wurde losgelassen

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.Container_Induktiviaet_rechts_click_picture_Box_Mue_Daten_ContextMenuStrip.Show(Me.PictureBox_Mag_Impedanz_Inductor, e.X, e.Y)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Opens the same context menu as the magnitude box, anchored to the phase picture box instead.
    ''' </summary>
    Private Sub PictureBox_Phase_Impedanz_Inductor_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Phase_Impedanz_Inductor.MouseClick
        'rechte Maus Taste wurde losgelassen
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.Container_Induktiviaet_rechts_click_picture_Box_Mue_Daten_ContextMenuStrip.Show(Me.PictureBox_Phase_Impedanz_Inductor, e.X, e.Y)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' was_zoom selects the axes: "xy" sets all six boxes, "x" sets frequency, and "y" sets
    ''' magnitude and phase. Any other string leaves the boxes unchanged but still redraws. Nodes
    ''' whose text is exactly "Inductor" are ignored.
    ''' </summary>
    Public Sub Induktor_Autoscale(ByVal was_zoom As String, ByVal Aktueller_Node As My_Modelle_Node)
        Dim i As Integer

        If IsNothing(Aktueller_Node) = True Then Exit Sub

        'Skalierung x und y Achse =
        If Aktueller_Node.Text <> "Inductor" Then

            ' Each limit is rounded to six decimals, away from zero at midpoints. For example
            ' 0.12345678 becomes 0.123457.
            Dim anzahl_nullen As Integer = 6
            ' The redraw below collects siblings through the shared preview node's parent, not
            ' through Aktueller_Node. So the method stops if the preview node was never set.
            If IsNothing(vorschau_letzter_Node_der_selektiert_wurde) = True Then Exit Sub

            If was_zoom = "xy" Then
                Me.TextBox_Mag_Min_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_min_data_Node_RE, anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                Me.TextBox_Mag_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_max_data_Node_RE, anzahl_nullen, MidpointRounding.AwayFromZero).ToString

                ' When the node has no frequency data, the method leaves here with the magnitude
                ' boxes already updated and without redrawing.
                If IsNothing(Aktueller_Node.x_data_Node) = True Then Exit Sub

                Me.TextBox_Frequenz_Min_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.x_data_Node(LBound(Aktueller_Node.x_data_Node)), anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                ' A last frequency of exactly 0 is skipped in favour of the previous entry. For
                ' example, in {10, 100, 1000, 0} the maximum becomes 1000.
                If Aktueller_Node.x_data_Node(UBound(Aktueller_Node.x_data_Node)) = 0 Then
                    Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.x_data_Node(UBound(Aktueller_Node.x_data_Node) - 1), anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                Else
                    Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.x_data_Node(UBound(Aktueller_Node.x_data_Node)), anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                End If

                ' In "xy" and "y" mode the phase limits come from the node's _IM minimum and
                ' maximum, and the magnitude limits from the _RE pair.
                Me.TextBox_Phase_Min_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_min_data_Node_IM, anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                Me.TextBox_Phase_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_max_data_Node_IM, anzahl_nullen, MidpointRounding.AwayFromZero).ToString
            End If

            If was_zoom = "x" Then
                If IsNothing(Aktueller_Node.x_data_Node) = True Then Exit Sub
                Me.TextBox_Frequenz_Min_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.x_data_Node(LBound(Aktueller_Node.x_data_Node)), anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                If Aktueller_Node.x_data_Node(UBound(Aktueller_Node.x_data_Node)) = 0 Then
                    Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.x_data_Node(UBound(Aktueller_Node.x_data_Node) - 1), anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                Else
                    Me.TextBox_Frequenz_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.x_data_Node(UBound(Aktueller_Node.x_data_Node)), anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                End If
            End If

            If was_zoom = "y" Then
                Me.TextBox_Mag_Min_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_min_data_Node_RE, anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                Me.TextBox_Mag_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_max_data_Node_RE, anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                Me.TextBox_Phase_Min_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_min_data_Node_IM, anzahl_nullen, MidpointRounding.AwayFromZero).ToString
                Me.TextBox_Phase_Max_Impedanz_Inductor.Text = Math.Round(Aktueller_Node.y_max_data_Node_IM, anzahl_nullen, MidpointRounding.AwayFromZero).ToString
            End If

            ' Highlighted siblings are gathered the same way as in the data-points toggle,
            ' including the trailing empty slot.
            Dim Knoten_Parent As My_Modelle_Node = vorschau_letzter_Node_der_selektiert_wurde.Parent
            Dim ausgabe_Knoten(0) As My_Modelle_Node

            If IsNothing(Knoten_Parent) = False Then
                For i = 0 To Knoten_Parent.GetNodeCount(False) - 1
                    If Knoten_Parent.Nodes(i).BackColor = Knoten_Selektiert_Back_Farbe Then
                        ausgabe_Knoten(UBound(ausgabe_Knoten)) = DirectCast(Knoten_Parent.Nodes(i), My_Modelle_Node)
                        ReDim Preserve ausgabe_Knoten(UBound(ausgabe_Knoten) + 1)
                    End If
                Next

                ' Tag selects the view. Two tags use the core-data drawing and two use the
                ' impedance drawing. A node with any other tag gets its boxes updated but is not
                ' redrawn.
                If Aktueller_Node.Tag = "Mue_Strich_Mue_Strich_Strich" Then Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(ausgabe_Knoten)
                If Aktueller_Node.Tag = "PreView_FrequencyPoints" Then Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(ausgabe_Knoten)
                If Aktueller_Node.Tag = "Impedanz_aus_Mue" Then Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(ausgabe_Knoten, "")
                If Aktueller_Node.Tag = "Impedance_Model" Then Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(ausgabe_Knoten, "")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Releasing any mouse button over the magnitude plot records the tree's current selection as
    ''' the preview node that autoscale and the data-points toggle rely on.
    ''' </summary>
    Private Sub PictureBox_Mag_Impedanz_Inductor_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Mag_Impedanz_Inductor.MouseUp
        vorschau_letzter_Node_der_selektiert_wurde = DirectCast(TreeView_Modelle_parameter.SelectedNode, My_Modelle_Node)
    End Sub

#End Region

    ''' <summary>
    ''' The search over the children of root node 1 runs only when the tree has no selected node. If
    ''' a node is selected, the array keeps its single slot and the check below reports that no data
    ''' node was selected.
    ''' </summary>
    Private Sub Induktor_create_spice_model_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Induktor_create_spice_model_ToolStripMenuItem.Click
        'Modelle Parameter darstellen 
        Dim node_selected As My_Modelle_Node
        Dim ausgabe_knoten(0) As My_Modelle_Node

        node_selected = DirectCast(Me.TreeView_Modelle_parameter.SelectedNode, My_Modelle_Node)

        If IsNothing(node_selected) = True Then
            For Each node_selected In Me.TreeView_Modelle_parameter.Nodes(1).Nodes
                Suche_alle_Selektierten_Knoten_Modelle(node_selected, ausgabe_knoten)
            Next
        End If

        ' Old messages are cleared first, so the list holds at most the one error added below.
        Me.Nachrichten_ListView_Modelle.Items.Clear()

        ' With the trailing-slot layout, UBound 0 means nothing was collected. UBound above 1
        ' means more than one node, so only UBound 1 continues.
        If UBound(ausgabe_knoten) < 1 Then
            Nachricht_short_text_Modelle = "error, please select data node !!"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            ' Both errors use symbol 5 and hide Inductor_Panel, so a panel left over from an
            ' earlier run disappears.
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Me.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Inductor_Panel.Visible = False
            Exit Sub
        End If

        node_selected = ausgabe_knoten(0)
        If UBound(ausgabe_knoten) > 1 Then
            Nachricht_short_text_Modelle = "error, please select one data node !!"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Me.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Inductor_Panel.Visible = False
            Exit Sub
        End If

        Dim Inductor_node As My_Modelle_Node = Nothing
        Dim material_node As My_Modelle_Node = Nothing

        ' A level-1 node is itself the material node, while a level-2 node takes its parent as the
        ' material node. The label further down names this material node.
        If ausgabe_knoten(0).Level = 1 Then
            material_node = ausgabe_knoten(0)
            Inductor_node = DirectCast(material_node.FirstNode, My_Modelle_Node)
        End If

        If ausgabe_knoten(0).Level = 2 Then
            material_node = DirectCast(ausgabe_knoten(0).Parent, My_Modelle_Node)
            Inductor_node = DirectCast(material_node.FirstNode, My_Modelle_Node)
        End If

        If material_node.GetNodeCount(True) = 1 Then
            Inductor_node = DirectCast(material_node.Nodes.Item(0), My_Modelle_Node)
        Else
            Inductor_node = DirectCast(material_node.Nodes.Item(1), My_Modelle_Node)
        End If

        'Suche nach der Form der Inductivitaet
        Dim selected_Inductor_node As My_Modelle_Node = ausgabe_knoten(0)
        Dim Induktor_Form As String = ""

        ' The exact comparisons are repeated by the InStr checks below. InStr returns a non-zero
        ' position on a match, which VB treats as True. Because the later checks overwrite earlier
        ' ones, a text containing several phrases ends as "Z1P file".
        If selected_Inductor_node.Text = "analytical impedance Stadler" Then Induktor_Form = "Stadler"
        If selected_Inductor_node.Text = "analytical impedance Olbrich" Then Induktor_Form = "Olbrich"
        If selected_Inductor_node.Text = "impedance from Z1P file" Then Induktor_Form = "Z1P file"


        If InStr(selected_Inductor_node.Text, "analytical impedance Stadler") Then Induktor_Form = "Stadler"
        If InStr(selected_Inductor_node.Text, "analytical impedance Olbrich") Then Induktor_Form = "Olbrich"
        If InStr(selected_Inductor_node.Text, "impedance from Z1P file") Then Induktor_Form = "Z1P file"


        Me.Inductor_Panel.Dock = DockStyle.Fill
        Me.Inductor_Panel.BackColor = Color.White
        Me.Inductor_Label.Text = "selected impedance is : "

        ' A Z1P file shows only the material node's text. The other forms prefix it with the form
        ' name, so an unmatched form leaves an empty name before " with material from :".
        If Induktor_Form = "Z1P file" Then
            Me.Inductor_Label_info.Text = "file data : " & material_node.Text
        Else
            Me.Inductor_Label_info.Text = Induktor_Form & " with material from :" & material_node.Text
        End If

        ' The panel is docked to fill and made visible only after all labels are set, so it never
        ' shows stale text.
        Me.Inductor_Panel.Visible = True

    End Sub

End Class
