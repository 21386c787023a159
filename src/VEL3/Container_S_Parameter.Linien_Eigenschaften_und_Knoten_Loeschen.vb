Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

#Region "Zeichnen"

    Private Sub Panel_Linien_Farbe_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel_Linien_Farbe.MouseClick
        ' Panel visibility is the only check before aktueller_Node is used, so a node must be set
        ' whenever the panel is shown.
        If Knoten_Eigenschaften_Panel.Visible Then
            ColorDialog1.FullOpen = True ' eine anpassbare Farbe
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then ' Wenn die Abfrage angenommen wurde
                ' ToWin32 stores the colour as a Win32 integer with red in the low byte, so red
                ' (255,0,0) gives 255 and blue gives 16711680.
                Label_Farbe_der_Linie.Text = ColorTranslator.ToWin32(ColorDialog1.Color) ' Farbe umrechnen
                Panel_Linien_Farbe.BackColor = (ColorDialog1.Color) ' Hintergrundfarbe anzeigen
                aktueller_Node.S_param_data_Node_Strich_Farbe = ColorTranslator.ToWin32(ColorDialog1.Color) ' Farbe umrechnen und aufzeichnen
                ' The node and the shared array slot at its index get the same value before the
                ' redraw, so the two never disagree.
                Linien_Farben_S_Parameter(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.S_param_data_Node_Strich_Farbe ' Farben aufzeichnen
                alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False) ' alle Kurven neu zeichnen, aber nicht eine neue Anzeige bereitstellen
            End If
        End If
    End Sub

    Private Sub CbBox_Linien_Staerke_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke.SelectedIndexChanged
        If Knoten_Eigenschaften_Panel.Visible Then
            ' The selected index itself is stored as the thickness, so the list items must stay in
            ' thickness order.
            aktueller_Node.S_param_data_Node_Strich_Dicke = CbBox_Linien_Staerke.SelectedIndex ' Indicies entsprechen den Liniendicken
            Linien_Dicke_S_Parameter(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.S_param_data_Node_Strich_Dicke
            alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False) ' alle Kurven neu zeichnen, aber nicht eine neue Anzeige bereitstellen
        End If
    End Sub

    Private Sub CbBox_Linien_Art_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art.SelectedIndexChanged
        If Knoten_Eigenschaften_Panel.Visible Then
            aktueller_Node.S_param_data_Node_Strich_Art = CbBox_Linien_Art.SelectedIndex ' Indicies entsprechen der Linienart
            Linien_Art_S_Parameter(aktueller_Node.Strich_Farbe_dicke_index) = aktueller_Node.S_param_data_Node_Strich_Art
            alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False) ' alle Kurven neu zeichnen, aber nicht eine neue Anzeige bereitstellen
        End If
    End Sub

#End Region

    ''' <summary>
    ''' This clears the selection marks and resets the colours of the top-level nodes, then drops
    ''' the single selection.
    ''' </summary>
    Public Sub Lösche_im_Treeview_S_Parameter_alle_Selekted_Nodes()
        ' Alle Knoten im TreeView suchen
        Dim SNode As My_S_Parameter_Node

        ' Knoten
        For Each SNode In TreeView_S_parameter.Nodes
            Dim Node As TreeNode

            ' Only top-level nodes pass through this loop, and each one is cast, so every root
            ' must be a My_S_Parameter_Node or the loop throws.
            Node = SNode ' expliziter Cast

            TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(Node) ' Prüfen ob Node markiert ist, und Markierung löschen falls okay

            ' zurück konvertieren
            SNode = Node

            ' Hintergrund und Shcriftfarbe zurücksetzen
            SNode.BackColor = Color.White
            SNode.ForeColor = Color.Black
        Next

        ' und die einzel markierten Knoten entfernen
        TreeView_S_parameter.SelectedNode = Nothing
    End Sub


    ' label edit event handler
    Private Sub TreeView_S_parameter_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView_S_parameter.AfterLabelEdit
        ' Disable editing since we've finished.
        TreeView_S_parameter.LabelEdit = False
        ' getting null as the label value indicates cancellation
        ' Cancel editing if the label is blank.
        If e.Label Is Nothing OrElse (e.Label.Trim.Length = 0) Then
            e.CancelEdit = True
        End If
    End Sub

    Private Sub TreeView_S_parameter_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView_S_parameter.AfterSelect
    End Sub

    Private Sub TreeView_S_parameter_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView_S_parameter.BeforeSelect

    End Sub
End Class
