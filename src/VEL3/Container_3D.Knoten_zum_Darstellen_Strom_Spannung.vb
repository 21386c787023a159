' Drives the 3D form's result tree and simulation input. Button1 builds simulation input lines
' from the frequency range and the segment counts and saves them to a file. A helper either shows
' a tree node's line properties, which are kept in the node's Name as fields joined by a separator
' string, or packs the labels back into that Name. Two methods collect the highlighted result
' nodes under the current or voltage branches into the shared Knoten_zum_Darstellen array.
Imports Microsoft.VisualBasic.CallType
Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    'Wichtig für den Windows Form-Designer.
    'Wichtig für den Windows Form-Designer.
    'Wichtig für den Windows Form-Designer.

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim Datei As New ArrayList
        ' The text is converted to Double implicitly, so text that is not numeric throws here
        ' before any file is built.
        Dim fstart As Double = TextBox_3D_fstart.Text
        Dim fstop As Double = TextBox_3D_fstop.Text

        ' Datei is an ArrayList and so is passed by reference; lines added by the callee are
        ' visible below. The segment counts are passed as raw text.
        Call erzeuge_Input_Files_zur_Simulation(fstart, fstop, Datei, TextBox_3D_min_Anzahl_für_Segmente_RLC.Text, TextBox_3D_min_Anzahl_für_Segmente_Quellen.Text)
        Call Speicher_Array_List_in_Datei("D:\array.txt", Datei)

        For Each zeile In Datei


        Next
    End Sub
    'Sucht die Selektionierten Knotenwerte für den Strom und die Spannung, dabei wird nur gelesen nichts geändert
    'n = Node das gelesen werden soll
    'lesen = true, dann wird nur gelesen, bei False wird der Node n.name erneut bearbeitet
    Private Sub Suche_Selektierten_Knoten_und_die_Eigenschaften_3D_für_2D_Strom_Spannung(ByVal n As TreeNode, ByVal nur_lesen As Boolean)
        If nur_lesen Then
            Lbl_Ausgewaehlter_Knoten_3D.Text = "Eigenschaften für : " + n.Text
            Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.Text = n.Name
            Dim meine_Zerlegten_eigenschaften
            ' Fields 0 to 4 are text, path, color, thickness and line style; a Name with fewer
            ' than five separators throws on the indexing below.
            meine_Zerlegten_eigenschaften = Split(Lbl_Ausgewaehlter_Knoten_Eigenschaften_3D.Text, "62suaMelluM")
            Label_Text_der_Linie_3D.Text = meine_Zerlegten_eigenschaften(0)
            Label_Pfad_der_Linie_3D.Text = meine_Zerlegten_eigenschaften(1)
            Label_Farbe_der_Linie_3D.Text = meine_Zerlegten_eigenschaften(2)
            Label_Staerke_der_Linie_3D.Text = meine_Zerlegten_eigenschaften(3)
            Label_Art_der_Linie_3D.Text = meine_Zerlegten_eigenschaften(4)

            ' The color field holds a Win32 color integer.
            Panel_Linien_Farbe_3D.BackColor = ColorTranslator.FromWin32((meine_Zerlegten_eigenschaften(2)))
            ' Thickness is stored 1-based and the combo box is 0-based, so a stored 3 selects
            ' index 2.
            CbBox_Linien_Staerke_3D.SelectedIndex = meine_Zerlegten_eigenschaften(3) - 1
            CbBox_Linien_Art_3D.SelectedIndex = meine_Zerlegten_eigenschaften(4)
        End If
        If nur_lesen = False Then
            ' Writes six fields, the sixth from Label_Array_Size_3D; the read branch above ignores
            ' that sixth field.
            n.Name = Label_Text_der_Linie_3D.Text + "62suaMelluM" + Label_Pfad_der_Linie_3D.Text + "62suaMelluM" + Label_Farbe_der_Linie_3D.Text + "62suaMelluM" + Label_Staerke_der_Linie_3D.Text + "62suaMelluM" + Label_Art_der_Linie_3D.Text + "62suaMelluM" + Label_Array_Size_3D.Text
        End If

    End Sub
    'Sucht die Selektierten Knoten und die Eigenschaften der Knoten sind in Knoten_zum_Darstellen gespeichert
    Public Sub Knoten_zum_Darstellen_der_Spannung()
        ' Starts with one slot; each match fills the last slot and then grows the array by one.
        ' The result therefore always ends with an empty slot, so two matches give length 3, and
        ' no match gives one empty element.
        Dim Knoten_Array(0) As TreeNode
        Dim Knoten As TreeNode
        ' SelectedNode must have a parent, or this throws. Under Hauptknoten6 or Hauptknoten7
        ' every child of the selected node is taken, whether or not it is highlighted.
        If TreeView_3D.SelectedNode.Parent.Name = "Hauptknoten6" Or TreeView_3D.SelectedNode.Parent.Name = "Hauptknoten7" Then
            For Each Knoten In TreeView_3D.SelectedNode.Nodes
                Knoten_Array(UBound(Knoten_Array)) = Knoten
                ReDim Preserve Knoten_Array(UBound(Knoten_Array) + 1)
            Next
        Else
            ' Highlighting the selected node first lets the loops below pick it up through its
            ' BackColor.
            TreeView_3D.SelectedNode.BackColor = Knoten_Selektiert_Back_Farbe
            TreeView_3D.SelectedNode.ForeColor = Knoten_Selektiert_Fore_Farbe

            ' When STRG_press_3D is set, the node is only highlighted and nothing is collected, so
            ' the array keeps its single empty slot.
            If STRG_press_3D = False Then
                'Knotenüberprüfung für die Spannung
                ' 2. Ebene Spannung
                If TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom2" Then
                    ' Voltage results sit at child index 2 of the results root; nodes count if
                    ' they are highlighted or selected.
                    For Each Knoten In TreeView_3D.Nodes.Item(Treeview_3D_Ergebnisse).Nodes(2).Nodes
                        If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Or Knoten.IsSelected = True Then
                            Knoten_Array(UBound(Knoten_Array)) = Knoten
                            ReDim Preserve Knoten_Array(UBound(Knoten_Array) + 1)
                        End If
                    Next
                End If
                If TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom_tmp2" Then
                    ' Same collection, taken from the temporary results root.
                    For Each Knoten In TreeView_3D.Nodes.Item(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes
                        If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Or Knoten.IsSelected = True Then
                            Knoten_Array(UBound(Knoten_Array)) = Knoten
                            ReDim Preserve Knoten_Array(UBound(Knoten_Array) + 1)
                        End If
                    Next
                End If
            End If
        End If
        ' Clone makes a shallow copy; callers read the collected nodes from this shared field.
        Knoten_zum_Darstellen = Knoten_Array.Clone
    End Sub
    'Sucht die Selektierten Knoten und die Eigenschaften der Knoten sind in Knoten_zum_Darstellen gespeichert
    Public Sub Knoten_zum_Darstellen_des_Strom()
        Dim Knoten_Array(0) As TreeNode
        Dim Knoten As TreeNode
        ' Same structure as the voltage method, but current results sit at child index 1 and the
        ' parents checked are Unterknoten_Strom1 and Unterknoten_Strom_tmp1.
        If TreeView_3D.SelectedNode.Parent.Name = "Hauptknoten6" Or TreeView_3D.SelectedNode.Parent.Name = "Hauptknoten7" Then
            For Each Knoten In TreeView_3D.SelectedNode.Nodes
                Knoten_Array(UBound(Knoten_Array)) = Knoten
                ReDim Preserve Knoten_Array(UBound(Knoten_Array) + 1)
            Next
        Else
            TreeView_3D.SelectedNode.BackColor = Knoten_Selektiert_Back_Farbe
            TreeView_3D.SelectedNode.ForeColor = Knoten_Selektiert_Fore_Farbe
            If STRG_press_3D = False Then
                ' 1. Ebene Strom
                If TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom1" Then
                    For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(1).Nodes
                        If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Or Knoten.IsSelected = True Then
                            Knoten_Array(UBound(Knoten_Array)) = Knoten
                            ReDim Preserve Knoten_Array(UBound(Knoten_Array) + 1)
                        End If
                    Next
                End If
                If TreeView_3D.SelectedNode.Parent.Name = "Unterknoten_Strom_tmp1" Then
                    For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes
                        If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Or Knoten.IsSelected = True Then
                            Knoten_Array(UBound(Knoten_Array)) = Knoten
                            ReDim Preserve Knoten_Array(UBound(Knoten_Array) + 1)
                        End If
                    Next
                End If
            End If
        End If
        ' As in the voltage method, the stored array ends with one empty slot.
        Knoten_zum_Darstellen = Knoten_Array.Clone
    End Sub
End Class
