' Highlights and selects the last root node of the S-parameter tree, after clearing selections and
' resetting the colours of all root nodes.
Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    Public Sub letzten_Hauptknoten_manuel_selektieren()
        Dim myNode As My_S_Parameter_Node = Nothing
        Dim result As TreeNode
        For Each myNode In TreeView_S_parameter.Nodes
            result = myNode
            TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(result)
            myNode = CType(result, My_S_Parameter_Node)
        Next

        For Each myNode In TreeView_S_parameter.Nodes
            myNode.BackColor = Color.White
            myNode.ForeColor = Color.Black
        Next

        ' Resetting to Nothing keeps it Nothing for an empty tree; otherwise the empty loop leaves
        ' it holding the last root node.
        myNode = Nothing
        For Each myNode In TreeView_S_parameter.Nodes
        Next

        If IsNothing(myNode) = False Then
            ' A "no data" placeholder keeps the plain colours and leaves SelectedNode and
            ' aktueller_Node unchanged.
            If myNode.Text = "no data" Then Exit Sub
            myNode.BackColor = Knoten_Selektiert_Back_Farbe
            myNode.ForeColor = Knoten_Selektiert_Fore_Farbe
            TreeView_S_parameter.SelectedNode = myNode
            aktueller_Node = myNode
        End If
    End Sub

End Class
