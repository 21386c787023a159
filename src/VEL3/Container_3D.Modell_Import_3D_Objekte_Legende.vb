' Imports models chosen in a file dialog into the models branch of TreeView_3D, rebuilds 3D
' objects from tree nodes, deletes the selected node's object, draws a hue colour legend, switches
' the sweep inputs and sets the cancel flag. Import stores in each node's Tag the value returned
' by UserControl11. A redraw walks five top-level branches depth-first, parses each node's
' comma-separated Name and writes the returned hash code back into that node's Tag.
Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    '''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''
    '3D Bereich
    '''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub import_Model_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles import_Model_ToolStripMenuItem.Click

        ' Starts at 0 and counts GW lines, and the count is appended to the file name so that each
        ' wire gets its own name, e.g. "dipole0", "dipole1".
        Dim Anzahl_Modelle As Integer 'Zum abspeichern der Anzahl Modelle
        Dim Model_STL_Neu_Name As String


        ' Clearing FileName stops the dialog from proposing the previous pick.
        Container_3D_OpenFileDialog.FileName = "" 'Alle Items löschen
        Container_3D_OpenFileDialog.Filter = "Data|*.stl;*.3ds;*.obj;*.nec" 'setzen des Filters

        ' On Cancel, nothing is added to the tree.
        If Container_3D_OpenFileDialog.ShowDialog = DialogResult.OK Then

            'Suchen ob es sich bei der Datei umd eine STL Datei handelt
            If InStr(Container_3D_OpenFileDialog.FileName, ".stl", CompareMethod.Text) > 0 Then

                Dim Model_STL_Treeview_Eintrag As New TreeNode

                'Unterknoten erstellen: STL_Daten einlesen, Objekt_Hash_Code in den Tag schreiben
                Model_STL_Treeview_Eintrag.Text = nur_FileName_ohne_Extension(Container_3D_OpenFileDialog.FileName)
                Model_STL_Treeview_Eintrag.Name = "Model_File"
                ' Whatever Importiere_STL_Daten returns becomes the Tag of the new node.
                Model_STL_Treeview_Eintrag.Tag = UserControl11.Importiere_STL_Daten(Container_3D_OpenFileDialog.FileName)

                ' Treeview_3D_Modelle selects the root node that holds all imported models.
                TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_Modelle).Nodes.Add(Model_STL_Treeview_Eintrag)

            End If

            ' The .stl, .3ds, .obj and .nec checks ignore case. InStr searches the whole path, so a name containing several of these
            ' extensions runs every matching branch. .obj goes the .3ds way: ModelImporter picks its reader by extension.
            If InStr(Container_3D_OpenFileDialog.FileName, ".3ds", CompareMethod.Text) > 0 Or InStr(Container_3D_OpenFileDialog.FileName, ".obj", CompareMethod.Text) > 0 Then

                Dim Model_STL_Treeview_Eintrag As New TreeNode

                'Unterknoten erstellen: 3ds_Daten einlesen, Objekt_Hash_Code in den Tag schreiben
                Model_STL_Treeview_Eintrag.Text = nur_FileName_ohne_Extension(Container_3D_OpenFileDialog.FileName)
                Model_STL_Treeview_Eintrag.Name = "Model_File"
                Model_STL_Treeview_Eintrag.Tag = UserControl11.Importiere_3ds_Daten(Container_3D_OpenFileDialog.FileName)

                TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_Modelle).Nodes.Add(Model_STL_Treeview_Eintrag)

            End If

            'Nec Datei_einlesen 
            If InStr(Container_3D_OpenFileDialog.FileName, ".nec", CompareMethod.Text) > 0 Then
                'Öffne txt File
                Dim Zeilen() As String
                ' With RemoveEmptyEntries, runs of these separators collapse, so "GW 1 5 0 0 -0.5
                ' 0 0 0.5 0.001" splits into ten fields.
                Dim Trennzeichen() As String = {",", " ", vbTab}
                Dim Input_Gesamt_String() As String = Nothing
                Dim Antennen_Gruppen_Knoten As TreeNode


                ' ReadAllLines throws if the file cannot be read. An empty file gives an empty
                ' array, not Nothing, so the group node is still added.
                Input_Gesamt_String = IO.File.ReadAllLines(Container_3D_OpenFileDialog.FileName)

                If Input_Gesamt_String IsNot Nothing Then

                    Antennen_Gruppen_Knoten = New TreeNode

                    Antennen_Gruppen_Knoten.Text = nur_FileName_ohne_Extension(Container_3D_OpenFileDialog.FileName)
                    Antennen_Gruppen_Knoten.Name = "Gruppe"
                    Antennen_Gruppen_Knoten.Tag = "1/1" 'Aktiviert und nicht ausgeblendet

                    TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_Modelle).Nodes.Add(Antennen_Gruppen_Knoten)

                    For Each Line As String In Input_Gesamt_String
                        ' Blank lines split into zero fields and are skipped by the length check
                        ' below.
                        Zeilen = Line.Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                        'Zeile lesen
                        If Zeilen.Length > 0 Then

                            ' Only lines whose first field is exactly "GW" produce objects, and
                            ' every other card is ignored.
                            Select Case Zeilen(0)
                                Case Is = "GW"

                                    Model_STL_Neu_Name = nur_FileName_ohne_Extension(Container_3D_OpenFileDialog.FileName) & Anzahl_Modelle

                                    ' Fields 3 to 9 follow the GW card layout (end points X1 Y1
                                    ' Z1, X2 Y2 Z2, then radius). The tag and segment count in
                                    ' fields 1 and 2 are passed over. A GW line with fewer than
                                    ' ten fields throws IndexOutOfRangeException.
                                    zeichne_ein_Wire_Endgültig(Model_STL_Neu_Name, 1, Zeilen(3), Zeilen(4), Zeilen(5), Zeilen(6), Zeilen(7), Zeilen(8), Zeilen(9), False, 1, Antennen_Gruppen_Knoten.Text)
                                    Anzahl_Modelle += 1

                            End Select

                        End If

                    Next

                End If

                Exit Sub

            End If

        End If

    End Sub

    ''' <summary>
    ''' The first comma-separated field of the node's Name picks the object kind, and the returned
    ''' hash code becomes the node's Tag. Any name that matches no case, or the "xx" case, returns
    ''' "0/0". Example: the Name "GW,1,5,0,0,-0.5,0,0,0.5,0.001" draws a wire from (0,0,-0.5) to
    ''' (0,0,0.5) with value 0.001.
    ''' </summary>
    Public Function Zeichne_alle_3D_Objekte(Knoten As TreeNode) As String
        Dim Hash_Code As String = "0/0"
        Dim Werte() As String = Knoten.Name.Split(","c)
        Dim Wert_1, Wert_2, Wert_3, Wert_4, Wert_5, Wert_6, Wert_7 As Double

        Select Case Werte(0)
            Case "GW"
                ' CDbl parses with the current culture and throws on a missing or non-numeric
                ' field.
                Wert_1 = CDbl(Werte(3))
                Wert_2 = CDbl(Werte(4))
                Wert_3 = CDbl(Werte(5))
                Wert_4 = CDbl(Werte(6))
                Wert_5 = CDbl(Werte(7))
                Wert_6 = CDbl(Werte(8))
                Wert_7 = CDbl(Werte(9))
                Hash_Code = UserControl11.zeiche_ein_Wire("", Wert_1, Wert_2, Wert_3, Wert_4, Wert_5, Wert_6, Wert_7)

            Case "xx"

            Case "EX"
                ' EX draws a voltage source only when the second field is "Spannung", using the
                ' six values in fields 3 to 8. Any other EX subtype returns "0/0".
                Select Case Werte(1)
                    Case "Spannung"
                        Wert_1 = CDbl(Werte(3))
                        Wert_2 = CDbl(Werte(4))
                        Wert_3 = CDbl(Werte(5))
                        Wert_4 = CDbl(Werte(6))
                        Wert_5 = CDbl(Werte(7))
                        Wert_6 = CDbl(Werte(8))
                        Hash_Code = UserControl11.zeichne_eine_SpannungsQuelle("", Wert_1, Wert_2, Wert_3, Wert_4, Wert_5, Wert_6)
                End Select

            Case "LD"
                Wert_1 = CDbl(Werte(3))
                Wert_2 = CDbl(Werte(4))
                Wert_3 = CDbl(Werte(5))
                Wert_4 = CDbl(Werte(6))
                Wert_5 = CDbl(Werte(7))
                Wert_6 = CDbl(Werte(8))
                Hash_Code = UserControl11.zeichne_ein_RLC("", Wert_1, Wert_2, Wert_3, Wert_4, Wert_5, Wert_6)

            Case "GND_Plane"
                ' The plane is drawn only when the first child of the GND branch has a Tag other
                ' than "0/0", so that branch needs at least one child. The code is also kept in
                ' the form-level GND_Plane_Hash_Code.
                If TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_GND_Plane).Nodes.Item(0).Tag <> "0/0" Then
                    GND_Plane_Hash_Code = UserControl11.GND_als_3D_objekt_hinzufügen("perfectly conducting ground")
                    Hash_Code = GND_Plane_Hash_Code
                End If

        End Select

        Return Hash_Code
    End Function

    ''' <summary>
    ''' Branches are redrawn in a fixed order: models, ports, sources, RLC, ground plane. Each
    ''' top-level child is drawn before its descendants.
    ''' </summary>
    Public Sub alle_Knoten_als_3D_Objekte_Darstellen()
        Dim Knoten As TreeNode

        For Each Knoten In TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_Modelle).Nodes
            Knoten.Tag = Zeichne_alle_3D_Objekte(Knoten)
            TreeView_3D_lese_alle_Knoten(Knoten)
        Next

        For Each Knoten In TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_Ports).Nodes
            Knoten.Tag = Zeichne_alle_3D_Objekte(Knoten)
            TreeView_3D_lese_alle_Knoten(Knoten)
        Next

        For Each Knoten In TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_Quellen).Nodes
            Knoten.Tag = Zeichne_alle_3D_Objekte(Knoten)
            TreeView_3D_lese_alle_Knoten(Knoten)
        Next

        For Each Knoten In TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_RLC).Nodes
            Knoten.Tag = Zeichne_alle_3D_Objekte(Knoten)
            TreeView_3D_lese_alle_Knoten(Knoten)
        Next

        For Each Knoten In TreeView_3D.Nodes.Item(Container_3D_Module.Treeview_3D_GND_Plane).Nodes
            Knoten.Tag = Zeichne_alle_3D_Objekte(Knoten)
            TreeView_3D_lese_alle_Knoten(Knoten)
        Next
    End Sub

    ''' <summary>
    ''' The walk is pre-order: each child's Tag is set before its own children are visited.
    ''' </summary>
    Public Sub TreeView_3D_lese_alle_Knoten(ByRef Knoten As TreeNode)
        Dim Unterknoten As TreeNode

        For Each Unterknoten In Knoten.Nodes
            Unterknoten.Tag = Zeichne_alle_3D_Objekte(Unterknoten)
            TreeView_3D_lese_alle_Knoten(Unterknoten)
        Next
    End Sub

    ''' <summary>
    ''' The object is removed by the given tag, and then whatever node is selected is removed. The
    ''' caller must pass the Tag of the selected node, and a Nothing SelectedNode throws.
    ''' </summary>
    Public Sub lösche_Knoten_und_Objekt(Knoten_Tag As Integer)
        UserControl11.Loesche_ein_erstelltes_Ojekt(Knoten_Tag)
        TreeView_3D.SelectedNode.Remove()
    End Sub

    Public Sub zeichne_eine_Legende(max As String, min As String)
        Dim i As Integer
        ' S = 1 and L = 0.5 give fully saturated, mid-lightness colours.
        Dim Farbe As New RGBHSL.HSL

        Farbe.H = 0.5
        Farbe.L = 0.5
        Farbe.S = 1

        ' There are 71 bars, each 3 px high, stacked from y=30 down to y=243. Hue runs from 0 to
        ' 0.70, which replaces the starting H of 0.5. Each call replaces the bars of the previous
        ' call.
        For i = Panel_3D_min_max_werte.Controls.Count - 1 To 0 Step -1
            ' Dispose takes the control out of Controls, so the index runs downward and no entry
            ' is skipped.
            If Panel_3D_min_max_werte.Controls(i).Name = "Farb_Balken" Then Panel_3D_min_max_werte.Controls(i).Dispose()
        Next

        For i = 0 To 70
            Dim Farb_Balken As New PictureBox
            Farb_Balken.Name = "Farb_Balken"
            Farb_Balken.Top = i * 3 + 30
            Farb_Balken.Left = 15
            Farb_Balken.Height = 3
            Farb_Balken.Width = 30
            ' Example: for bar i = 35, H = 0.35, drawn at Top = 35*3+30 = 135.
            Farbe.H = i / 100
            Farb_Balken.BackColor = RGBHSL.HSL_to_RGB(Farbe)
            Panel_3D_min_max_werte.Controls.Add(Farb_Balken)
        Next

        ' The limits are shown exactly as the caller formatted them.
        Label_3D_max_wert.Text = max
        Label_3D_min_wert.Text = min
    End Sub

    Private Sub ComboBox_3D_f_step_Verteilung_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_3D_f_step_Verteilung.SelectedValueChanged
        ' Both input groups are hidden first, so any text other than the two checked below leaves
        ' both hidden.
        TextBox_3D_step_Punkte_Anzahl_Überschrift.Visible = False
        TextBox_3D_step_Punkte_Anzahl.Visible = False

        Panel_3D_f_step_fine_Überschrift.Visible = False
        Panel_3D_f_step_fine.Visible = False

        If ComboBox_3D_f_step_Verteilung.Text = "Linear sweep" Then
            TextBox_3D_step_Punkte_Anzahl_Überschrift.Visible = True
            TextBox_3D_step_Punkte_Anzahl.Visible = True

            ' BringToFront moves these controls to the top of their parent's z-order, above any
            ' controls that overlap them.
            TextBox_3D_step_Punkte_Anzahl_Überschrift.BringToFront()
            TextBox_3D_step_Punkte_Anzahl.BringToFront()

        End If

        If ComboBox_3D_f_step_Verteilung.Text = "Log Grid fine sweep" Then
            Panel_3D_f_step_fine_Überschrift.Visible = True
            Panel_3D_f_step_fine.Visible = True

        End If

    End Sub

    Private Sub Button_Abbruch_MoM_Click(sender As Object, e As EventArgs) Handles Button_Abbruch_MoM.Click
        ' Only the flag is set here, and no computation is stopped in this handler.
        Abbruch = True

    End Sub
End Class
