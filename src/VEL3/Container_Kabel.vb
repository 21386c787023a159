' Manages cable models and laid cable routes in a tree view, lets the user edit a laid cable's xyz
' route points in a grid, and draws the cables in 3D through UserControl21. Each tree node carries
' its data in its Name: a header of "</>"-separated fields, optionally followed by
' "<xyz_Daten_im_Raum>", a point count and coordinates separated by "</xyz/>". Selecting a child
' of the "Kabel Verlegt" root fills the grid from that string, and grid edits are serialized back
' into the node's Name. Hiding the edit panel or opening a .kbl file redraws every laid cable from
' these strings. Saving writes one Name per line after a header line and four blank lines, which
' is why opening starts reading at line index 5.
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Numerics
Imports System.Windows.Forms.Integration
Imports System.Windows.Media
Imports System.Windows.Media.Media3D

Public Class Container_Kabel

    ''' <summary>
    ''' UserControl21 receives all route and cable drawing calls; UserControl22 is only prepared at
    ''' load.
    ''' </summary>
    Friend UserControl21 As UserControl2
    Friend UserControl22 As UserControl2
   
    ''' <summary>
    ''' Set while rows are inserted programmatically, so Übertrage_xyz_zu_den_Knoten_Eigenschaften
    ''' returns early instead of serializing the grid mid-insert.
    ''' </summary>
    Dim Hinzufügen_einer_Zeile_bei_Kabel_Koordinaten As Boolean
    ''' <summary>
    ''' Rebuilds the selected node's point section from the grid and draws a red marker of size 0.05
    ''' at each valid point. Example: rows (1,2,3) and (4,5,6) give
    ''' "&lt;xyz_Daten_im_Raum&gt;2&lt;/xyz/&gt;1&lt;/xyz/&gt;2&lt;/xyz/&gt;3&lt;/xyz/&gt;4&lt;/xyz/&gt;5&lt;/xyz/&gt;6&lt;/xyz/&gt;".
    ''' That section replaces everything after the marker in the node Name, and the model header
    ''' before it is kept.
    ''' </summary>
    Public Sub Übertrage_xyz_zu_den_Knoten_Eigenschaften()
        Dim i As Integer
        Dim Knoten_Daten_String As String
        Knoten_Daten_String = ""

        Dim xyz_Daten_i As Integer
        xyz_Daten_i = 0
        If Hinzufügen_einer_Zeile_bei_Kabel_Koordinaten = True Then Exit Sub
        ' Called before the markers are drawn, so during editing the view shows this cable's
        ' points as markers; full cables are redrawn only by Zeichne_Alle_Knoten_Kabel_Verlegt.
        UserControl21.zeichenbereich_Vorbereiten()
        For i = 0 To KabeL_Koordinaten.RowCount - 1
            ' A row with any non-numeric cell, such as a freshly inserted blank row, is skipped
            ' and not counted.
            If IsNumeric(KabeL_Koordinaten.Rows(i).Cells(0).Value) And IsNumeric(KabeL_Koordinaten.Rows(i).Cells(1).Value) And IsNumeric(KabeL_Koordinaten.Rows(i).Cells(2).Value) Then
                Knoten_Daten_String = Knoten_Daten_String & KabeL_Koordinaten.Rows(i).Cells(0).Value & "</xyz/>" & KabeL_Koordinaten.Rows(i).Cells(1).Value & "</xyz/>" & KabeL_Koordinaten.Rows(i).Cells(2).Value & "</xyz/>"
                UserControl21.zeiche_bommel(KabeL_Koordinaten.Rows(i).Cells(0).Value, KabeL_Koordinaten.Rows(i).Cells(1).Value, KabeL_Koordinaten.Rows(i).Cells(2).Value, 0.05, "Rot")
                xyz_Daten_i = xyz_Daten_i + 1
            End If
        Next
        ' With no valid row, the node Name is left unchanged, so the previously stored points
        ' remain.
        If xyz_Daten_i = 0 Then Exit Sub

        ' Zeile(0) is the header before the marker; if the Name has no marker yet, it is the whole
        ' Name.
        Dim Zeile() As String = Split(TreeView_Kabel.SelectedNode.Name, "<xyz_Daten_im_Raum>")

        Knoten_Daten_String = "<xyz_Daten_im_Raum>" & xyz_Daten_i & "</xyz/>" & Knoten_Daten_String
        TreeView_Kabel.SelectedNode.Name = Zeile(0) & Knoten_Daten_String
    End Sub
    ''' <summary>
    ''' Parses the point section of a node Name into a 3-by-n array and rebuilds the grid with one
    ''' row per stored point.
    ''' </summary>
    Public Sub Kabel_Verlegt_xyz_Koordinaten(Knoten_Nummer As Integer, Eigenschaften_des_knotens As String)

        Dim xyz_Daten_Array(,) As Double
        Dim i, j As Integer
        Dim xyz_De_serialisierungs_Array() As String
        Dim xyz_Daten_im_Raum_auslesen() As String
        ' The array starts with one column and grows by one column per parsed triple.
        ReDim xyz_Daten_Array(2, 0)
        xyz_Daten_im_Raum_auslesen = Split(Eigenschaften_des_knotens, "<xyz_Daten_im_Raum>")

        ' With no point section, the grid gets a single row of zeros (i = 1).
        If UBound(xyz_Daten_im_Raum_auslesen) = 0 Then
            i = 1
            xyz_Daten_Array(0, 0) = 0
            xyz_Daten_Array(1, 0) = 0
            xyz_Daten_Array(2, 0) = 0
        Else
            ' Element 0 is the count, followed by x/y/z triples; the string ends with "</xyz/>",
            ' so the last element is empty and UBound - 1 excludes it. Example:
            ' "2</xyz/>1</xyz/>2</xyz/>3</xyz/>4</xyz/>5</xyz/>6</xyz/>" has UBound 7, so j runs 1
            ' and 4.
            xyz_De_serialisierungs_Array = Split(xyz_Daten_im_Raum_auslesen(1), "</xyz/>")
            ' The stored count, not the number of parsed triples, decides how many rows are added
            ' at the end.
            i = xyz_De_serialisierungs_Array(0)
            For j = 1 To UBound(xyz_De_serialisierungs_Array) - 1 Step 3
                xyz_Daten_Array(0, UBound(xyz_Daten_Array, 2)) = xyz_De_serialisierungs_Array(j)
                xyz_Daten_Array(1, UBound(xyz_Daten_Array, 2)) = xyz_De_serialisierungs_Array(j + 1)
                xyz_Daten_Array(2, UBound(xyz_Daten_Array, 2)) = xyz_De_serialisierungs_Array(j + 2)
                ' Growing after every triple leaves one extra zero column at the end, which the
                ' row loop never reads when the count matches.
                ReDim Preserve xyz_Daten_Array(2, UBound(xyz_Daten_Array, 2) + 1)
            Next
        End If
        ' The grid is rebuilt from scratch. AfterSelect hides Panel_Kabel_Weg before calling here,
        ' so the cell values set below do not trigger the write-back in
        ' KabeL_Koordinaten_CellValueChanged.
        KabeL_Koordinaten.Rows.Clear()
        KabeL_Koordinaten.Columns.Clear()
        Dim Farbe_für_die_Bemaßungslinien As System.Drawing.Color
        Farbe_für_die_Bemaßungslinien = System.Drawing.Color.FromArgb(255, 230, 230, 230)

        Dim SchriftartJ As System.Drawing.Font
        SchriftartJ = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)

        ' The fixed height of 142 is restored after every row insert elsewhere in this class.
        With KabeL_Koordinaten
            .Height = 142
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersHeight = 20
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = True
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .RowHeadersVisible = True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .RowHeadersVisible = True
            .RowHeadersWidth = 30
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

            With .ColumnHeadersDefaultCellStyle
                .Font = SchriftartJ
                .ForeColor = System.Drawing.Color.Black
                .BackColor = Farbe_für_die_Bemaßungslinien
                .Alignment = DataGridViewContentAlignment.TopLeft
            End With

            .Columns.Add("Spalte1", "x[m]")
            .Columns.Add("Spalte2", "y[m]")
            .Columns.Add("Spalte3", "z[m]")

            .Columns(0).DefaultCellStyle.Font = SchriftartJ
            .Columns(1).DefaultCellStyle.Font = SchriftartJ
            .Columns(2).DefaultCellStyle.Font = SchriftartJ

            ' With an Integer argument, this adds i empty rows, which the loop then fills.
            .Rows.Add(i)

            For j = 0 To i - 1
                .Rows(j).Cells(0).Style.Font = SchriftartJ
                .Rows(j).Cells(1).Style.Font = SchriftartJ
                .Rows(j).Cells(2).Style.Font = SchriftartJ
                .Rows(j).Cells(0).Value = xyz_Daten_Array(0, j)
                .Rows(j).Cells(1).Value = xyz_Daten_Array(1, j)
                .Rows(j).Cells(2).Value = xyz_Daten_Array(2, j)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Persists the cable types to data\Kabel_Arten.dat under the startup path whenever the form
    ''' closes.
    ''' </summary>
    Private Sub Container_Kabel_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Speicher_Alle_Kabel_Arten(Application.StartupPath & "\data\" & "Kabel_Arten.dat")
    End Sub

    ''' <summary>
    ''' Places the form borderless at the top-left, sets the toolbar icons, builds the six root
    ''' nodes and loads the cable types from the same file that FormClosing writes.
    ''' </summary>
    Private Sub Container_Kabel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.StartPosition = FormStartPosition.Manual
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Left = 0
        Me.Top = 0
        open_File_ToolStripButton.Image = Hauptfenster.Basic_ImageList.Images(0)
        open_File_ToolStripButton.ToolTipText = "öffne .... Daten"
        speicher_File_ToolStripButton.Image = Hauptfenster.Basic_ImageList.Images(1)
        speicher_File_ToolStripButton.ToolTipText = "speicher ..... Daten"

        '###################### Treeview erzeugen
        Dim Treeview_Einträge(5) As String
        Dim Treeview_Node As TreeNode


        Dim i As Integer

        TreeView_Kabel.ImageList = Hauptfenster.Treeview_ImageList


        ' Root order matters: the rest of the class addresses "Kabel Modelle" as index 0 and
        ' "Kabel Verlegt" as Nodes(1).
        Treeview_Einträge(0) = "Kabel Modelle"
        Treeview_Einträge(1) = "Kabel Verlegt"
        Treeview_Einträge(2) = "x"
        Treeview_Einträge(3) = "x"
        Treeview_Einträge(4) = "Simulations Settings"
        Treeview_Einträge(5) = "Ergebnisse"
        For i = 0 To UBound(Treeview_Einträge)
            Treeview_Node = New TreeNode
            Treeview_Node.Text = Treeview_Einträge(i)
            ' Root Names are "Hauptknoten0" to "Hauptknoten5", and each Tag holds the index as
            ' text.
            Treeview_Node.Name = "Hauptknoten" & i.ToString
            Treeview_Node.Tag = i.ToString
            Treeview_Node.SelectedImageIndex = 0
            Treeview_Node.ImageIndex = 0
            TreeView_Kabel.Nodes.Add(Treeview_Node)
        Next

        '### Alle Kabel einlesen
        Lese_Alle_Kabel_Arten(Application.StartupPath & "\data\" & "Kabel_Arten.dat")

        '##### Dieses Node anzeigen
        UserControl22.zeichenbereich_Vorbereiten()

        TreeView_Kabel.ExpandAll()
    End Sub

    Private Sub TreeView_Kabel_VisibleChanged(sender As Object, e As EventArgs) Handles TreeView_Kabel.VisibleChanged
        TreeView_Kabel.ExpandAll()
    End Sub

    ''' <summary>
    ''' On a right click, all menu items are hidden and then the items that fit the clicked node are
    ''' shown. Root 0 shows item 2, and its children show items 2, 3, 4, 6 and 8; for any other
    ''' node, the menu opens with nothing shown.
    ''' </summary>
    Private Sub TreeView_Kabel_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView_Kabel.NodeMouseClick
        If e.Button = MouseButtons.Right Then
            For Y As Integer = 0 To Container_Kabel_ContextMenuStrip.Items.Count - 1
                Container_Kabel_ContextMenuStrip.Items(Y).Visible = False
            Next
            ' The clicked node becomes the selection, because the menu handlers act on
            ' SelectedNode rather than on the event's node.
            TreeView_Kabel.SelectedNode = e.Node
            If TreeView_Kabel.SelectedNode.Level = 0 Then
                If e.Node.Index = 0 Then
                    Container_Kabel_ContextMenuStrip.Items(2).Visible = True
                End If

            End If

            If TreeView_Kabel.SelectedNode.Level = 1 Then
                If e.Node.Parent.Index = 0 Then
                    Container_Kabel_ContextMenuStrip.Items(2).Visible = True
                    Container_Kabel_ContextMenuStrip.Items(3).Visible = True
                    Container_Kabel_ContextMenuStrip.Items(4).Visible = True
                    Container_Kabel_ContextMenuStrip.Items(6).Visible = True
                    Container_Kabel_ContextMenuStrip.Items(8).Visible = True
                End If
            End If

            Container_Kabel_ContextMenuStrip.Show(TreeView_Kabel, e.X, e.Y)


        End If
    End Sub

    Private Sub TreeView_Kabel_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView_Kabel.AfterSelect
        ' Hiding the panel first keeps CellValueChanged from writing grid contents into the wrong
        ' node while the grid is reloaded for the new selection.
        Panel_Kabel_Weg.Visible = False
        If TreeView_Kabel.SelectedNode.Level = 0 Then
            Dim Knoten_Nummer As Integer
            Knoten_Nummer = TreeView_Kabel.SelectedNode.Index
        End If

        If TreeView_Kabel.SelectedNode.Level = 1 Then
            If TreeView_Kabel.SelectedNode.Index >= 0 Then
                ' Only children of "Kabel Verlegt" open the point editor.
                If TreeView_Kabel.SelectedNode.Parent.Index = 1 Then
                    Kabel_Verlegt_xyz_Koordinaten(TreeView_Kabel.SelectedNode.Index, TreeView_Kabel.SelectedNode.Name)
                    Label1.Text = "xyz - Geometrie Punkte für : " & TreeView_Kabel.SelectedNode.Text
                    Panel_Kabel_Weg.Dock = DockStyle.Fill
                    Panel_Kabel_Weg.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the input window for a new cable model with default values and disables the tree while
    ''' the window is open; nothing happens if the window is already visible.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        'Node hinzufügen
        If Container_Kabel_Eingabefenster.Visible = False Then
            Container_Kabel_Eingabefenster.Left = 100
            Container_Kabel_Eingabefenster.Top = 100

            Container_Kabel_Eingabefenster.Text = "Neues Kabel erstellen"
            ' "neu" is passed in place of a property string to mark a new model.
            Container_Kabel_Eingabefenster.Label_Kabel_Geometrie_Eigenschafts_String.Text = "neu"

            Container_Kabel_Eingabefenster.TextBox_Kabel_Model_X_Richtung.Text = "0"

            Container_Kabel_Eingabefenster.TextBox_Kabel_Model_Y_Richtung.Text = "0"

            Container_Kabel_Eingabefenster.TextBox_Kabel_Model_Leiterdurchmesser.Text = "0.01"

            Container_Kabel_Eingabefenster.TextBox_Kabel_Model_Isolatordurchmesser.Text = "0.02"
            TreeView_Kabel.Enabled = False
            Container_Kabel_Eingabefenster.Show(Me)
            Container_Kabel_Eingabefenster.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Removes the selected node along with any children.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' Kabel Model löschen (das Menü zeigt den Eintrag nur unter "Kabel Modelle")
        TreeView_Kabel.SelectedNode.Remove()
    End Sub

    ''' <summary>
    ''' Opens the input window for the selected model, passing the node's full property string
    ''' through the label's Text.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        If Container_Kabel_Eingabefenster.Visible = False Then
            Container_Kabel_Eingabefenster.Left = 100
            Container_Kabel_Eingabefenster.Top = 100

            Container_Kabel_Eingabefenster.Text = "Eigenschaften von : " & TreeView_Kabel.SelectedNode.Text
            Container_Kabel_Eingabefenster.Label_Kabel_Geometrie_Eigenschafts_String.Text = TreeView_Kabel.SelectedNode.Name

            TreeView_Kabel.Enabled = False
            Container_Kabel_Eingabefenster.Show(Me)
            Container_Kabel_Eingabefenster.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Copies a model under "Kabel Verlegt". The new node's Text is the first "&lt;/&gt;" field
    ''' without its prefix, e.g. "Kabel_Model_Name:A&lt;/&gt;..." gives "A". Its Name is the whole
    ''' model string, so it has no point section until points are entered.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        ' Kabel Model zu Kabel verlegt hinzufügen
        Dim auswerte_String() As String = Split(TreeView_Kabel.SelectedNode.Name, "</>")


        Dim Knoten As System.Windows.Forms.TreeNode
        Knoten = New TreeNode

        Knoten.Text = Replace(auswerte_String(0), "Kabel_Model_Name:", "")


        Knoten.Name = TreeView_Kabel.SelectedNode.Name

        Knoten.Tag = "hallo du"
        TreeView_Kabel.Nodes(1).Nodes.Add(Knoten)
        TreeView_Kabel.Nodes(1).ExpandAll()
        TreeView_Kabel.Refresh()


    End Sub

    ''' <summary>
    ''' Writes back only while the editor panel is shown, which keeps writes out during programmatic
    ''' grid rebuilds.
    ''' </summary>
    Private Sub KabeL_Koordinaten_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles KabeL_Koordinaten.CellValueChanged
        'Übertrage Änderungen aus der Tabellentabelle zu dem Knotenatrribute
        If Panel_Kabel_Weg.Visible = True Then Übertrage_xyz_zu_den_Knoten_Eigenschaften()
    End Sub
    ''' <summary>
    ''' Pressing Enter in column 2 of the last row appends a blank row. The selection loop runs for
    ''' every key: the first selected row gets a blank row inserted above it.
    ''' </summary>
    Private Sub KabeL_Koordinaten_KeyDown(sender As Object, e As KeyEventArgs) Handles KabeL_Koordinaten.KeyDown
        If e.KeyCode = Keys.Enter And sender.CurrentCellAddress.x = 2 And KabeL_Koordinaten.RowCount - 1 = sender.CurrentCellAddress.y Then
            Kabel_Koordinaten_Zeile_am_Ende_hinzufügen()
        End If
        For i As Integer = 0 To KabeL_Koordinaten.Rows.Count - 1
            If KabeL_Koordinaten.Rows(i).Selected = True And i <= KabeL_Koordinaten.Rows.Count - 1 Then
                Kabel_Koordinaten_Zeile_mittendrin_hinzufügen(i)
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inserts a blank row at the given index. The flag makes the write-back triggered by these
    ''' cell changes return early, and a blank row would be skipped anyway as non-numeric.
    ''' </summary>
    Sub Kabel_Koordinaten_Zeile_mittendrin_hinzufügen(zeile)
        Hinzufügen_einer_Zeile_bei_Kabel_Koordinaten = True
        KabeL_Koordinaten.Rows.Insert(zeile)
        KabeL_Koordinaten.Rows(zeile).Cells(0).Value = ""
        KabeL_Koordinaten.Rows(zeile).Cells(1).Value = ""
        KabeL_Koordinaten.Rows(zeile).Cells(2).Value = ""
        KabeL_Koordinaten.Height = 142
        Hinzufügen_einer_Zeile_bei_Kabel_Koordinaten = False
    End Sub


    ''' <summary>
    ''' The new row's index is the row count taken before the add.
    ''' </summary>
    Sub Kabel_Koordinaten_Zeile_am_Ende_hinzufügen()
        Hinzufügen_einer_Zeile_bei_Kabel_Koordinaten = True
        Dim i As Integer = KabeL_Koordinaten.RowCount
        KabeL_Koordinaten.Rows.Add()
        KabeL_Koordinaten.Rows(i).Cells(0).Value = ""
        KabeL_Koordinaten.Rows(i).Cells(1).Value = ""
        KabeL_Koordinaten.Rows(i).Cells(2).Value = ""
        KabeL_Koordinaten.Height = 142

        Hinzufügen_einer_Zeile_bei_Kabel_Koordinaten = False
    End Sub
    ''' <summary>
    ''' Draws one laid cable from its Name. The header gives the conductor count and, per conductor,
    ''' an x/y offset plus conductor and insulator diameters; every conductor follows the route
    ''' shifted by its offset in x and y, with z unchanged.
    ''' </summary>
    Sub verlege_Kabel_entlang_seiner_xyz_Punkte(Eigenschaften_des_Kabels As String)
        Dim xyz_Daten_im_Raum_auslesen() As String = Split(Eigenschaften_des_Kabels, "<xyz_Daten_im_Raum>")
        Dim auswerte_String_kopf_des_Kabels() As String
        Dim auswerte_String_kabel_xyz_punkte() As String
        Dim i, j, anzahl_Leiter As Integer
        Dim string_Speicher As String
        Dim string_Speicher_xyz_Punkte As String
        Dim Kabel_Model_Name As String
        Dim Kabel_Daten_array(,) As Double
        ' Without a point section, as for a freshly copied model, nothing is drawn.
        If UBound(xyz_Daten_im_Raum_auslesen) = 0 Then Exit Sub

        string_Speicher = xyz_Daten_im_Raum_auslesen(0)
        string_Speicher_xyz_Punkte = xyz_Daten_im_Raum_auslesen(1)

        auswerte_String_kopf_des_Kabels = Split(string_Speicher, "</>")


        Kabel_Model_Name = Replace(auswerte_String_kopf_des_Kabels(0), "Kabel_Model_Name:", "")
        anzahl_Leiter = Replace(auswerte_String_kopf_des_Kabels(1), "Kabel_Model_Anzahl_der_Leiter:", "")
        string_Speicher = auswerte_String_kopf_des_Kabels(2)
        ' Dimension anzahl_Leiter gives anzahl_Leiter + 1 rows, so the drawing loop, which runs to
        ' UBound - 1, draws exactly anzahl_Leiter conductors. Example: 3 conductors give rows 0 to
        ' 3, and z runs 0 to 2.
        ReDim Kabel_Daten_array(anzahl_Leiter, 10)
        auswerte_String_kabel_xyz_punkte = Split(string_Speicher, "<//>")


        Dim z As Integer = 0


        ' Element 0 before the first "<//>" is skipped; each conductor then uses four fields: x=,
        ' y=, Leiterdurchmesser= and Isolatordurchmesser=.
        For i = 1 To UBound(auswerte_String_kabel_xyz_punkte) Step 4
            Kabel_Daten_array(z, 0) = Replace(auswerte_String_kabel_xyz_punkte(i), "x=", "")
            Kabel_Daten_array(z, 1) = Replace(auswerte_String_kabel_xyz_punkte(i + 1), "y=", "")
            Kabel_Daten_array(z, 2) = Replace(auswerte_String_kabel_xyz_punkte(i + 2), "Leiterdurchmesser=", "")
            Kabel_Daten_array(z, 3) = Replace(auswerte_String_kabel_xyz_punkte(i + 3), "Isolatordurchmesser=", "")

            z = z + 1
        Next


        Dim auswerte_String_xyz_Punkte() As String = Split(string_Speicher_xyz_Punkte, "</xyz/>")


        ' The stored count is read, but the points drawn come from the parsed triples.
        Dim knoten_anzahl_xyz_OK As Integer = auswerte_String_xyz_Punkte(0) 'Knoten anzahl

        Dim xyz_Punkte As Point3DCollection
        xyz_Punkte = New Point3DCollection

        ' Point3D is a structure, so each Add stores a copy, and reusing one variable across
        ' iterations is enough.
        Dim xyz_Punkte_i As New Point3D
        ' UBound - 1 drops the empty element after the trailing "</xyz/>", as in
        ' Kabel_Verlegt_xyz_Koordinaten.
        For i = 1 To UBound(auswerte_String_xyz_Punkte) - 1 Step 3

            xyz_Punkte_i.X = auswerte_String_xyz_Punkte(i)
            xyz_Punkte_i.Y = auswerte_String_xyz_Punkte(i + 1)
            xyz_Punkte_i.Z = auswerte_String_xyz_Punkte(i + 2)
            xyz_Punkte.Add(xyz_Punkte_i)
        Next

        '###### Kabel verlegen als Kopiervorgang
        For z = 0 To UBound(Kabel_Daten_array) - 1

            ' A route of n points gives n - 1 segments, and a single point draws nothing. The
            ' conductor is drawn from inner diameter 0 to the conductor diameter.
            For j = 0 To xyz_Punkte.Count - 2
                UserControl21.zeiche_ein_Kabel("Leiter", xyz_Punkte(j).X - Kabel_Daten_array(z, 0), xyz_Punkte(j).Y - Kabel_Daten_array(z, 1), xyz_Punkte(j).Z, xyz_Punkte(j + 1).X - Kabel_Daten_array(z, 0), xyz_Punkte(j + 1).Y - Kabel_Daten_array(z, 1), xyz_Punkte(j + 1).Z, 0, Kabel_Daten_array(z, 2), "Kupfer")
            Next
            For j = 0 To xyz_Punkte.Count - 2
                ' The insulation spans from the conductor diameter to the insulator diameter.
                UserControl21.zeiche_ein_Kabel("Isolierung", xyz_Punkte(j).X - Kabel_Daten_array(z, 0), xyz_Punkte(j).Y - Kabel_Daten_array(z, 1), xyz_Punkte(j).Z, xyz_Punkte(j + 1).X - Kabel_Daten_array(z, 0), xyz_Punkte(j + 1).Y - Kabel_Daten_array(z, 1), xyz_Punkte(j + 1).Z, Kabel_Daten_array(z, 2), Kabel_Daten_array(z, 3), "Grün")
                ' Markers with half the insulator diameter are placed only at interior points 1 to
                ' n - 2, where two segments meet.
                If j > 0 And j < xyz_Punkte.Count - 1 Then UserControl21.zeiche_bommel(xyz_Punkte(j).X - Kabel_Daten_array(z, 0), xyz_Punkte(j).Y - Kabel_Daten_array(z, 1), xyz_Punkte(j).Z, Kabel_Daten_array(z, 3) / 2, "iso")
            Next

        Next


    End Sub


    ''' <summary>
    ''' Replaces all laid cables with the contents of a .kbl file and redraws them.
    ''' </summary>
    Private Sub open_File_ToolStripButton_Click(sender As Object, e As EventArgs) Handles open_File_ToolStripButton.Click

        'Hole alle Modellnamen aus Datei
        Kabel_OpenFileDialog.FileName = ""
        Kabel_OpenFileDialog.Filter = "Kabel (*.kbl)|*.kbl"
        Kabel_OpenFileDialog.RestoreDirectory = True

        Dim i As Integer


        If Kabel_OpenFileDialog.ShowDialog = DialogResult.OK Then
            Dim Datensatz_aus_File() As String
            Datensatz_aus_File = System.IO.File.ReadAllLines(Kabel_OpenFileDialog.FileName)
            ' An empty file or a first line without the expected header shows an error and leaves
            ' the tree untouched.
            If Datensatz_aus_File.Length = 0 OrElse InStr(Datensatz_aus_File(0), "VEL3 userKabeldaten") = 0 Then
                MessageBox.Show("Keine gültigen Daten gefunden", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            Dim aus_deserialisiertes_Array_OK() As String
            TreeView_Kabel.Nodes(1).Nodes.Clear()
            For i = 5 To UBound(Datensatz_aus_File)
                aus_deserialisiertes_Array_OK = Split(Datensatz_aus_File(i), "</>")

                Dim Knoten As System.Windows.Forms.TreeNode
                Knoten = New TreeNode

                Knoten.Text = Replace(aus_deserialisiertes_Array_OK(0), "Kabel_Model_Name:", "")

                Knoten.Name = Datensatz_aus_File(i)

                Knoten.Tag = i.ToString
                Knoten.SelectedImageIndex = 0
                Knoten.ImageIndex = 0
                TreeView_Kabel.Nodes(1).Nodes.Add(Knoten)
            Next
            TreeView_Kabel.Nodes(1).ExpandAll()
            TreeView_Kabel.Refresh()
            Panel_Kabel_Weg.Visible = False
            Zeichne_Alle_Knoten_Kabel_Verlegt()
        End If
    End Sub

    ''' <summary>
    ''' Writes the header with the current time, four blank lines, and then each laid cable's Name
    ''' on its own line, in tree order.
    ''' </summary>
    Private Sub speicher_File_ToolStripButton_Click(sender As Object, e As EventArgs) Handles speicher_File_ToolStripButton.Click
        Kabel_SaveFileDialog.Filter = "Kabel (*.kbl)|*.kbl"
        Kabel_SaveFileDialog.RestoreDirectory = True
        Kabel_SaveFileDialog.FileName = ""
        Dim Filestream_schreiben As System.IO.FileStream
        Dim Streamwriter_schreiben As System.IO.StreamWriter
        If Kabel_SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' FileMode.Create overwrites any existing file.
            Filestream_schreiben = New System.IO.FileStream(Kabel_SaveFileDialog.FileName, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
            Streamwriter_schreiben = New System.IO.StreamWriter(Filestream_schreiben)
            Streamwriter_schreiben.WriteLine("VEL3 userKabeldaten " & DateTime.Now)
            Streamwriter_schreiben.WriteLine("")
            Streamwriter_schreiben.WriteLine("")
            Streamwriter_schreiben.WriteLine("")
            Streamwriter_schreiben.WriteLine("")
            For Each Knoten As System.Windows.Forms.TreeNode In TreeView_Kabel.Nodes(1).Nodes
                Streamwriter_schreiben.WriteLine(Knoten.Name)
            Next
            Streamwriter_schreiben.Close()
            Streamwriter_schreiben.Dispose()
            Filestream_schreiben.Close()
            Filestream_schreiben.Dispose()
        End If
       
    End Sub

    ''' <summary>
    ''' Keeps the finish button 20 pixels from the panel's bottom-right corner.
    ''' </summary>
    Private Sub Panel_Kabel_Weg_Resize(sender As Object, e As EventArgs) Handles Panel_Kabel_Weg.Resize
        Button_beende_xyz_Dateneingabe.Left = Panel_Kabel_Weg.Width - Button_beende_xyz_Dateneingabe.Width - 20
        Button_beende_xyz_Dateneingabe.Top = Panel_Kabel_Weg.Height - Button_beende_xyz_Dateneingabe.Height - 20
    End Sub


    ''' <summary>
    ''' Ends point editing; hiding the panel stops further write-back before all cables are redrawn.
    ''' </summary>
    Private Sub Button_beende_xyz_Dateneingabe_Click(sender As Object, e As EventArgs) Handles Button_beende_xyz_Dateneingabe.Click
        Panel_Kabel_Weg.Visible = False
        Zeichne_Alle_Knoten_Kabel_Verlegt()
    End Sub

    ''' <summary>
    ''' Prepares the drawing area once, then draws every child of "Kabel Verlegt".
    ''' </summary>
    Public Sub Zeichne_Alle_Knoten_Kabel_Verlegt()

        UserControl21.zeichenbereich_Vorbereiten()
        For Each Knoten As System.Windows.Forms.TreeNode In TreeView_Kabel.Nodes(1).Nodes
            Dim Kabel_Strecken_String As String
            Kabel_Strecken_String = Knoten.Name
            verlege_Kabel_entlang_seiner_xyz_Punkte(Kabel_Strecken_String)

        Next
    End Sub
End Class
