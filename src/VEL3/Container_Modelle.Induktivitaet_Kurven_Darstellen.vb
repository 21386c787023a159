' Inductor view of the models form: it lays out the inductor panels, loads measured data files
' into the tree and draws inductance-over-current curves. Entering a limit in any axis text box
' normalizes it with wandle_text_mit_n_p_f_in_ENG and, if numeric, refreshes through
' Darstellung_der_Induktivitaetendaten_Register. Zeichne_L_von_Strom reads the same four text
' boxes, draws the axes, gathers data nodes and plots those of fitting type "Induktivitaet L von
' Strom" with a legend. Induktivitaet_L_von_Strom_Autoscale scans those nodes, writes rounded
' limits back into the text boxes and redraws. Legend dragging shares nStartPos and nDragPos
' between its mouse handlers, and the zoom rectangle shares ersterPoint_Zomm, MovePoint_Zomm and
' Zomm_pdraw.
Imports System.IO
Imports System.Runtime.InteropServices
Imports VEL3.VisualPlot2D
Imports math = System.Math
Imports System.Management
Imports System.CodeDom.Compiler
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    '*****************************************************************************
    '* Modelle
    '*****************************************************************************

    '*****************************************************************************
    '* Modelle → Induktivitaet
    '*****************************************************************************
    Private Sub Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9_KeyUp(sender As Object, e As KeyEventArgs)
        ' Acts only on Enter: the text is normalized and written back, and the redraw runs only if
        ' the result is numeric, so an invalid entry stays in the box without replotting.
        If e.KeyCode = Keys.Enter Then
            Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text)
            If IsNumeric(Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text) Then
                Darstellung_der_Induktivitaetendaten_Register()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same Enter-normalize-redraw pattern as the upper inductance limit, applied to the lower
    ''' inductance limit.
    ''' </summary>
    Private Sub Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text)
            If IsNumeric(Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text) Then
                Darstellung_der_Induktivitaetendaten_Register()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the upper current limit of the inductance-over-current plot.
    ''' </summary>
    Private Sub Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text)
            If IsNumeric(Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text) Then
                Darstellung_der_Induktivitaetendaten_Register()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the lower current limit.
    ''' </summary>
    Private Sub Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text)
            If IsNumeric(Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text) Then
                Darstellung_der_Induktivitaetendaten_Register()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a legend drag by recording the legend box's location and the pointer position in
    ''' screen coordinates. Screen coordinates are used because the box itself moves during the
    ''' drag, so its client coordinates would shift under the pointer.
    ''' </summary>
    Private Sub PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            nStartPos = PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Location
            nDragPos = PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Moves the legend by the pointer's screen offset since MouseDown. Example: start location
    ''' (100,40), press at screen (500,300), pointer now at (520,290) gives new location (120,30).
    ''' </summary>
    Private Sub PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Dim nNewDragPos As Point = PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.PointToScreen(New Point(e.X, e.Y))
            PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Location = New Point((nStartPos.X + nNewDragPos.X - nDragPos.X), (nStartPos.Y + nNewDragPos.Y - nDragPos.Y))
        End If
    End Sub

    Private Sub PictureBox_Modelle_Legende_Induktivitaet_Strom_von_Zeit_MouseDown(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub PictureBox_Modelle_Legende_Induktivitaet_Strom_von_Zeit_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_PictureBox1_MouseClick(sender As Object, e As MouseEventArgs)

    End Sub

    ''' <summary>
    ''' A right click opens the plot's context menu at the clicked point inside the picture box.
    ''' </summary>
    Private Sub Modelle_Induktivitaet_L_von_Strom_PictureBox1_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Container_Modelle_L_von_Strom_rechts_click_picture_Box_ContextMenuStrip.Show(Modelle_Induktivitaet_L_von_Strom_PictureBox1, e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Lays out the inductor view: a settings panel 250 wide sits 40 pixels from Panel3's right
    ''' edge, and the picture panel fills the width to its left. Example: Panel3 width 1000 puts the
    ''' settings panel at left 710 and makes the picture panel 710 wide.
    ''' </summary>
    Public Sub Darstellen_der_Induktivitaet_Fenster()
        Dim Modelle_Induktivitaet_Panel_top As Integer = 50

        ' Fill-docking and bringing to front make the inductor panel and its tab control cover
        ' whatever view was shown before.
        Modelle_Induktivitaet_Panel.Dock = DockStyle.Fill
        Modelle_Induktivitaet_Panel.BringToFront()
        Modelle_Induktivitaet_Panel.Refresh()

        TabControl_Induktivitaet_Kurven.Dock = DockStyle.Fill
        TabControl_Induktivitaet_Kurven.Visible = True
        TabControl_Induktivitaet_Kurven.BringToFront()
        TabControl_Induktivitaet_Kurven.Refresh()

        Panel_for_Settings.Width = 250
        Panel_for_Settings.Left = Panel3.Width - Panel_for_Settings.Width - 40
        Panel_for_Settings.Top = Panel3.Top
        Panel_for_Settings.Top = 50
        Panel_for_PictureBoxen.Left = Panel3.Left
        Panel_for_PictureBoxen.Top = Panel3.Top
        ' The picture panel is 50 pixels shorter than Panel3 (the local
        ' Modelle_Induktivitaet_Panel_top).
        Panel_for_PictureBoxen.Height = Panel3.Height - Modelle_Induktivitaet_Panel_top
        Panel_for_PictureBoxen.Width = Panel_for_Settings.Left

        PictureBox_Mag_Impedanz_Inductor.Left = Panel_for_PictureBoxen.Left
        PictureBox_Mag_Impedanz_Inductor.Top = Panel_for_PictureBoxen.Top
        PictureBox_Mag_Impedanz_Inductor.Width = Panel_for_PictureBoxen.Width
        ' Magnitude and phase plots each take half the picture panel's height minus one pixel.
        ' Example: panel height 600 gives each box a height of 299, and the phase box starts at
        ' 299.
        PictureBox_Mag_Impedanz_Inductor.Height = Panel_for_PictureBoxen.Height / 2 - 1

        PictureBox_Phase_Impedanz_Inductor.Left = Panel_for_PictureBoxen.Left
        PictureBox_Phase_Impedanz_Inductor.Top = Panel_for_PictureBoxen.Height / 2 - 1
        PictureBox_Phase_Impedanz_Inductor.Width = Panel_for_PictureBoxen.Width
        PictureBox_Phase_Impedanz_Inductor.Height = Panel_for_PictureBoxen.Height / 2 - 1

        ' The frequency group is centered vertically in the settings panel and shifted up 50; the
        ' magnitude group is stacked directly above it and the phase group directly below it, all
        ' at left 50.
        GroupBox_Impedanz_Inductor_Frequenz.Left = 50
        GroupBox_Impedanz_Inductor_Frequenz.Top = Panel_for_Settings.Height / 2 - GroupBox_Impedanz_Inductor_Frequenz.Height / 2 - 50
        GroupBox_Impedanz_Inductor_Mag.Left = 50
        GroupBox_Impedanz_Inductor_Mag.Top = GroupBox_Impedanz_Inductor_Frequenz.Top - GroupBox_Impedanz_Inductor_Frequenz.Height - 0
        GroupBox_Impedanz_Inductor_Phase.Left = 50
        GroupBox_Impedanz_Inductor_Phase.Top = GroupBox_Impedanz_Inductor_Frequenz.Top + GroupBox_Impedanz_Inductor_Frequenz.Height + 0

        ' Impedance and geometry are shown only when a node was clicked, a last selected node
        ' exists, and the clicked node is an "Inductor" at tree level 1. Nodes.Item(1) is its
        ' second child, so such a node needs at least two children.
        If Not IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
            If Not IsNothing(letzter_Node_der_selektiert_wurde) Then
                If aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_Daten_Typ = "Inductor" Then
                    If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 1 Then
                        Inductor_zeige_Impedanz_und_Geometrie(aktueller_Node_nach_Maus_click_auf_TreeView.Nodes.Item(1))
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub ToolStripButton_open_XY_Data_File_Induktivitaet_Click(sender As Object, e As EventArgs) Handles induktor_ToolStripButton_open_XY_Data_File_Induktivitaet.Click

            ' Files are loaded only while the first tab is selected; the branch for the second tab
            ' does nothing.
            If TabControl_Induktivitaet_Kurven.SelectedIndex = 0 Then
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.Multiselect = True
                OpenFileDialog1.Filter = "Mue Data|*.txt|Mue files (*.txt)|*.txt"
                OpenFileDialog1.FilterIndex = 1
                OpenFileDialog1.RestoreDirectory = True

                If (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    If Not OpenFileDialog1.FileName = "" Then
                        ' Each selected file is read fully as lines and passed with its base name
                        ' to Lese_Daten_Mu_RE_Mu_IM_in_den_Tree.
                        For indexfile = 0 To OpenFileDialog1.FileNames.Length - 1
                            Dim Filename As String
                            Dim sLines() As String
                            Dim sName As String
                            Dim komplex_string2 As String

                            Filename = OpenFileDialog1.FileNames(indexfile)

                            Try
                                sLines = File.ReadAllLines(Filename)
                            Catch ex As Exception
                                ' A read failure leaves the whole handler, so files after the
                                ' failing one are not loaded, while those before it are already in
                                ' the tree.
                                MessageBox.Show("Datei konnte nicht geöffnet werden", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub ' bei Error
                            End Try

                            sName = Path.GetFileNameWithoutExtension(Filename)
                            ' Set to "no" before each call; any other value after the call is
                            ' reported as an error for that file.
                            komplex_string2 = "no"

                            Lese_Daten_Mu_RE_Mu_IM_in_den_Tree(sLines, sName, komplex_string2, False, "", "", "")
                            If komplex_string2 <> "no" Then MessageBox.Show(sName & " : " & komplex_string2, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Next

                    End If

                End If

            ElseIf TabControl_Induktivitaet_Kurven.SelectedIndex = 1 Then
            End If

    End Sub
    ''' <summary>
    ''' Marks this view as the caller and clears any previous material selection before the material
    ''' dialog opens modally.
    ''' </summary>
    Private Sub ToolStripButton_open_XY_Data_clipboard_Induktivitaet_Click(sender As Object, e As EventArgs) Handles induktor_ToolStripButton_open_Material_Datenbank_Induktivitaet.Click
        Material_Datenbank_Aufruf = "Container_Modelle_Induktivität"
        Material_Eigenschaften_selected = Nothing
        Material_Data.ShowDialog()
    End Sub

    Public Sub Zeichne_Strom_von_Zeit()
    End Sub

    ''' <summary>
    ''' Draws inductance over current. The current range comes from TextBox5/TextBox4 and the
    ''' inductance range from TextBox10/TextBox9, and curves are taken from the children of
    ''' aktueller_Node_Induktivitaet or from the selected tree nodes.
    ''' </summary>
    Public Sub Zeichne_L_von_Strom()
        ' Hidden at the start of every redraw so the legend reappears only when there is at least
        ' one entry to draw.
        PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Visible = False
        Dim is_3D As Boolean = False
        Dim x_Achse_logarithmisch As Boolean = False
        Dim y_Achse_logarithmisch As Boolean = False

        ' Without an upper current limit in the text box nothing is drawn, not even the axes.
        If Not IsNothing(Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text) Then
            If Not Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = "" Then

                Dim y_Wert_Max_L_von_Strom As Double
                Dim y_Wert_Min_L_von_Strom As Double
                Dim y2_Wert_Max_L_von_Strom As Double
                Dim y2_Wert_Min_L_von_Strom As Double

                ' Both inductance limits are normalized and written back before checking, so the
                ' boxes show the converted text even if drawing stops later.
                Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text)
                If IsNumeric(Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text) Then

                    Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text)
                    If IsNumeric(Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text) Then

                        If IsNumeric(Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text) Then
                            If IsNumeric(Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text) Then
                                If Not (Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text = "" And Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = "") Then

                                    TreeView_Modelle_parameter.Focus() 'damit kann man y bei focus auf plot mit miausrad zoomen
                                    ' An inverted or empty current range falls back to 0..1.
                                    ' Example: min 5, max 2 becomes min 0, max 1.
                                    If CDbl(Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text) >= CDbl(Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text) Then
                                        Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text = "0"
                                        Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = "1"
                                    End If
                                    ' Stores the current range in form-level fields, so other code
                                    ' reading them sees the range just drawn.
                                    x_Achse_Start_Wert_S_Parameter = CDbl(Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text)
                                    x_Achse_Ende_Wert_S_Parameter = CDbl(Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text)

                                    ' An inverted inductance range falls back to 1e-6..10e-6.
                                    If CDbl(Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text) >= CDbl(Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text) Then
                                        Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = "1e-6"
                                        Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = "10e-6"
                                    End If

                                    ' Despite the y prefix, these two hold the current limits; the
                                    ' y2 pair holds the inductance limits.
                                    y_Wert_Max_L_von_Strom = CDbl(Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text)
                                    y_Wert_Min_L_von_Strom = CDbl(Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text)
                                    y2_Wert_Max_L_von_Strom = CDbl(Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text)
                                    y2_Wert_Min_L_von_Strom = CDbl(Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text)

                                    Dim x_WertePointer() As Decimal = Nothing
                                    Dim y_WertePointer() As Decimal = Nothing
                                    Dim font_legende As New System.Drawing.Font("Arial", 8)
                                    ' Draws the coordinate frame first, with the current range
                                    ' labelled i[A] and the inductance range labelled L[H]. The
                                    ' curves are drawn afterwards with the same four limits so
                                    ' they match the frame.
                                    zeichne_Chart_mit_Koordinaten(Modelle_Induktivitaet_L_von_Strom_PictureBox1, 50, 50, 50, 50, _
                                                             x_Achse_logarithmisch, y_Achse_logarithmisch, y_Wert_Min_L_von_Strom, _
                                                             y_Wert_Max_L_von_Strom, y2_Wert_Min_L_von_Strom, y2_Wert_Max_L_von_Strom, "i[A]", "L[H]", font_legende)
                                    ' The font is needed only for this call and is disposed right
                                    ' after it.
                                    font_legende.Dispose()

                                    If IsNothing(aktueller_Node_Induktivitaet) = False Then

                                        ' Starts with one empty slot; every node added fills the
                                        ' last slot and then grows the array by one, so a trailing
                                        ' empty slot always remains.
                                        Dim selected_Node_Array(0) As My_Modelle_Node
                                        selected_Node_Array(0) = Nothing
                                        ' The flag chooses between every child of the current
                                        ' inductor node and only the nodes that are selected in
                                        ' the tree.
                                        If zeichne_alle_Unterknoten_bei_einer_Induktivitaet = True Then
                                            For Each subNode As My_Modelle_Node In aktueller_Node_Induktivitaet.Nodes
                                                ' Example: two children leave the array with length
                                                ' 3, slots 0 and 1 filled and slot 2 empty, which is
                                                ' why the loops below stop at UBound - 1.
                                                selected_Node_Array(UBound(selected_Node_Array, 1)) = subNode

                                                ReDim Preserve selected_Node_Array(UBound(selected_Node_Array, 1) + 1)
                                            Next
                                        ElseIf TreeView_Modelle_parameter.Nodes.Count >= 1 Then
                                            For Each myNode As My_Modelle_Node In TreeView_Modelle_parameter.Nodes
                                                Suche_alle_Selektierten_Knoten_Modelle(myNode, selected_Node_Array)
                                            Next
                                        End If

                                        ' Nothing is plotted when no node was found or when the
                                        ' first node is the "Induktivitaet" node itself.
                                        If selected_Node_Array(0) IsNot Nothing Then
                                            If Not selected_Node_Array(0).Text = "Induktivitaet" Then

                                                Dim Modelle_pen As New Pen(Color.Black, 4)

                                                ' Sized to the filled slots only. Example: UBound 2
                                                ' gives arrays of two entries, indices 0 and 1.
                                                Dim Titel_for_Data_Legende(UBound(selected_Node_Array, 1) - 1) As String
                                                Dim Titel_for_Data_Legende_Farben(UBound(selected_Node_Array, 1) - 1) As System.Drawing.Color
                                                Dim NullpunkteAnzeigen As Boolean = False
                                                ' Data points are drawn only while the menu item's
                                                ' text reads "data points off".
                                                If ShowDataPoints_L_von_Strom_ToolStripMenuItem.Text = "data points off" Then NullpunkteAnzeigen = True

                                                If Titel_for_Data_Legende.Length > 0 Then ' da sonst letzte Legende bestehen bleibt, wenn etwas gelöscht wird von Hand
                                                    For L_von_Strom_Knoten As Integer = 0 To UBound(selected_Node_Array, 1) - 1

                                                        ' Each curve gets its node's stored Win32 color and
                                                        ' dash style, and a width one larger than its stored
                                                        ' line thickness.
                                                        Modelle_pen.Color = System.Drawing.ColorTranslator.FromWin32(selected_Node_Array(L_von_Strom_Knoten).Modelle_data_Node_Strich_Farbe)
                                                        Modelle_pen.DashStyle = selected_Node_Array(L_von_Strom_Knoten).Modelle_data_Node_Strich_Art
                                                        Modelle_pen.Width = selected_Node_Array(L_von_Strom_Knoten).Modelle_data_Node_Strich_Dicke + 1

                                                        ' The legend text joins the node name and its
                                                        ' parent's name, so every listed node needs a
                                                        ' parent.
                                                        Titel_for_Data_Legende(L_von_Strom_Knoten) = selected_Node_Array(L_von_Strom_Knoten).Text & "  ,  " & selected_Node_Array(L_von_Strom_Knoten).Parent.Text
                                                        Titel_for_Data_Legende_Farben(L_von_Strom_Knoten) = System.Drawing.ColorTranslator.FromWin32(selected_Node_Array(L_von_Strom_Knoten).Modelle_data_Node_Strich_Farbe)


                                                        ' Only nodes of this fitting type are plotted, but
                                                        ' every node still gets a legend entry and color
                                                        ' above.
                                                        If selected_Node_Array(L_von_Strom_Knoten).Modelle_Fitting_Typ = "Induktivitaet L von Strom" Then
                                                            x_WertePointer = selected_Node_Array(L_von_Strom_Knoten).Modelle_x_data_Node
                                                            y_WertePointer = selected_Node_Array(L_von_Strom_Knoten).Modelle_y1_data_Node
                                                            zeichne_Chart_mit_Daten_X_Y(Modelle_Induktivitaet_L_von_Strom_PictureBox1, 50, 50, 50, 50, x_Achse_logarithmisch, y_Achse_logarithmisch, y_Wert_Min_L_von_Strom, _
                                                                                  y_Wert_Max_L_von_Strom, y2_Wert_Min_L_von_Strom, y2_Wert_Max_L_von_Strom, 1, x_WertePointer, y_WertePointer, Modelle_pen, NullpunkteAnzeigen, False, 1, False, False)
                                                        End If


                                                    Next

                                                    PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Visible = True

                                                    ' Draws all collected titles with their colors into
                                                    ' the legend box made visible just before.
                                                    zeichne_2D_legende(PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom, Titel_for_Data_Legende, Titel_for_Data_Legende_Farben)
                                                End If
                                                ' The pen was reused for every curve and is disposed
                                                ' once after the loop.
                                                Modelle_pen.Dispose()


                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub Induktivitaet_Strom_von_Zeit_Autoscale(was_zoom As String)

    End Sub

    ''' <summary>
    ''' Derives axis limits from the selected tree nodes and writes them into the limit text boxes,
    ''' then redraws. "xy" sets both axes, "x" only the current axis and "y" only the inductance
    ''' axis.
    ''' </summary>
    Public Sub Induktivitaet_L_von_Strom_Autoscale(was_zoom As String)
        Dim selected_Node_Array(0) As My_Modelle_Node
        selected_Node_Array(0) = Nothing

        If TreeView_Modelle_parameter.Nodes.Count >= 1 Then
            For Each myNode As My_Modelle_Node In TreeView_Modelle_parameter.Nodes
                Suche_alle_Selektierten_Knoten_Modelle(myNode, selected_Node_Array)
            Next
        End If

        If selected_Node_Array(0) IsNot Nothing Then
            ' A selection whose first node is "Capacitor" is left alone.
            If selected_Node_Array(0).Text = "Capacitor" Then Exit Sub


            ' Despite their names, the "min" variables start tiny and are raised to the largest
            ' value seen, and the "max" variables start huge and are lowered to the smallest value
            ' seen. Values at or below 1e-21, or at or above 1e21, leave these start values in
            ' place.
            Dim y_min_from_all_subNodes As Double = 10 ^ -21
            Dim y_max_from_all_subNodes As Double = 10 ^ 21
            Dim x_min_from_all_subNodes As Double = 10 ^ -21
            Dim x_max_from_all_subNodes As Double = 10 ^ 21
            ' Stops at UBound - 1 because the last array slot holds no node.
            For i As Integer = 0 To UBound(selected_Node_Array, 1) - 1
                If selected_Node_Array(i).Modelle_Fitting_Typ = "Induktivitaet L von Strom" Then

                    Dim xWerteArray As Array = selected_Node_Array(i).Modelle_x_data_Node
                    Dim yWerteArray As Array = selected_Node_Array(i).Modelle_y1_data_Node

                    ' Example: y data 2e-6, 5e-6, 3e-6 leaves y_min_from_all_subNodes at 5e-6 and
                    ' y_max_from_all_subNodes at 2e-6.
                    For jdatapoints As Integer = 0 To UBound(yWerteArray)
                        If yWerteArray(jdatapoints) > y_min_from_all_subNodes Then y_min_from_all_subNodes = CDbl(yWerteArray(jdatapoints))
                        If yWerteArray(jdatapoints) < y_max_from_all_subNodes Then y_max_from_all_subNodes = CDbl(yWerteArray(jdatapoints))
                    Next
                    ' Only the last x value is taken as the upper end and the first as the lower
                    ' end, so this relies on each node's x data being in ascending order.
                    If xWerteArray(UBound(xWerteArray)) > x_min_from_all_subNodes Then x_min_from_all_subNodes = CDbl(xWerteArray(UBound(xWerteArray)))
                    If xWerteArray(LBound(xWerteArray)) < x_max_from_all_subNodes Then x_max_from_all_subNodes = CDbl(xWerteArray(LBound(xWerteArray)))
                End If

            Next

            If was_zoom = "xy" Then
                ' The lower inductance limit gets the smallest value and the upper gets the
                ' largest, passing "ab" for the lower limit and "auf" for the upper limit to
                ' my_round.
                Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = my_round(y_max_from_all_subNodes, "ab", 1).ToString
                ' Results of ten or more characters are rewritten through Single, whose fewer
                ' significant digits usually give a shorter text.
                If Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text.Length >= 10 Then
                    Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = CType(my_round(y_max_from_all_subNodes, "ab", 1), Single).ToString
                End If
                Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = my_round(y_min_from_all_subNodes, "auf", 1).ToString
                If Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text.Length >= 10 Then
                    Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = CType(my_round(y_min_from_all_subNodes, "auf", 1), Single).ToString
                End If
                ' The upper current limit gets the largest end point and the lower current limit
                ' gets the smallest.
                Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = my_round(x_min_from_all_subNodes, "auf", 1).ToString
                If Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text.Length >= 10 Then
                    Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = CType(my_round(x_min_from_all_subNodes, "auf", 1), Single).ToString
                End If
                Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text = my_round(x_max_from_all_subNodes, "ab", 1).ToString

            End If
            If was_zoom = "x" Then
                Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = my_round(x_min_from_all_subNodes, "auf", 1).ToString
                If Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text.Length >= 10 Then
                    Modelle_Induktivitaet_L_von_Strom_Strom_max_TextBox4.Text = CType(my_round(x_min_from_all_subNodes, "auf", 1), Single).ToString
                End If
                Modelle_Induktivitaet_L_von_Strom_Strom_min_TextBox5.Text = my_round(x_max_from_all_subNodes, "ab", 1).ToString
            End If
            If was_zoom = "y" Then
                Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = my_round(y_max_from_all_subNodes, "ab", 1).ToString
                If Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text.Length >= 10 Then
                    Modelle_Induktivitaet_L_von_Strom_L_min_TextBox10.Text = CType(my_round(y_max_from_all_subNodes, "ab", 1), Single).ToString
                End If
                Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = my_round(y_min_from_all_subNodes, "auf", 1).ToString
                If Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text.Length >= 10 Then
                    Modelle_Induktivitaet_L_von_Strom_L_max_TextBox9.Text = CType(my_round(y_min_from_all_subNodes, "auf", 1), Single).ToString
                End If
            End If

            ' Redraws with the new text box values; the text boxes are the only place the computed
            ' limits are kept.
            Darstellung_der_Induktivitaetendaten_Register()

        End If
    End Sub

    ''' <summary>
    ''' Each menu item passes its axis selector ("xy", "x" or "y") to the current-over-time
    ''' autoscale routine.
    ''' </summary>
    Private Sub autoscale_x_y_Strom_von_Zeit_ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Induktivitaet_Strom_von_Zeit_Autoscale("xy")
    End Sub
    Private Sub autoscale_x_Strom_von_Zeit_ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Induktivitaet_Strom_von_Zeit_Autoscale("x")
    End Sub
    Private Sub autoscale_y_Strom_von_Zeit_ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Induktivitaet_Strom_von_Zeit_Autoscale("y")
    End Sub

    ''' <summary>
    ''' Each menu item passes its axis selector to Induktivitaet_L_von_Strom_Autoscale.
    ''' </summary>
    Private Sub autoscale_x_y_L_von_Strom_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles autoscale_x_y_L_von_Strom_ToolStripMenuItem.Click
        Induktivitaet_L_von_Strom_Autoscale("xy")
    End Sub
    Private Sub autoscale_x_L_von_Strom_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles autoscale_x_L_von_Strom_ToolStripMenuItem.Click
        Induktivitaet_L_von_Strom_Autoscale("x")
    End Sub
    Private Sub autoscale_y_L_von_Strom_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles autoscale_y_L_von_Strom_ToolStripMenuItem.Click
        Induktivitaet_L_von_Strom_Autoscale("y")
    End Sub


    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_PictureBox1_MouseDown(sender As Object, e As MouseEventArgs)
        ' Checks the live mouse button state, and on a left press records the zoom start point and
        ' turns on rectangle drawing.
        If Control.MouseButtons = Windows.Forms.MouseButtons.Left Then
            ersterPoint_Zomm = e.Location
            Zomm_pdraw = True
        End If
    End Sub

    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_PictureBox1_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

    ''' <summary>
    ''' While Zomm_pdraw is set, each repaint draws the zoom rectangle from the recorded start point
    ''' to MovePoint_Zomm in a dash-dot pen.
    ''' </summary>
    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_PictureBox1_Paint(sender As Object, e As PaintEventArgs)
        'zeichnet das zoom kästchen im plot
        If Zomm_pdraw Then
            Using pen As New Pen(Brushes.Black, 3)
                pen.Width = 2
                pen.DashStyle = Drawing2D.DashStyle.DashDot
                e.Graphics.DrawRectangle(pen, (ersterPoint_Zomm.X), (ersterPoint_Zomm.Y), MovePoint_Zomm.X - ersterPoint_Zomm.X, MovePoint_Zomm.Y - ersterPoint_Zomm.Y)
            End Using
        End If

    End Sub

    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_PictureBox1_MouseUp(sender As Object, e As MouseEventArgs)

    End Sub

    ''' <summary>
    ''' Removes the current inductor node from the tree and clears the reference before redrawing,
    ''' so the redraw does not use the removed node.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        TreeView_Modelle_parameter.Nodes.Remove(aktueller_Node_Induktivitaet)
        aktueller_Node_Induktivitaet = Nothing
        Darstellung_der_Induktivitaetendaten_Register()
    End Sub

    ''' <summary>
    ''' On Enter the minimum magnitude text is normalized, and if it is numeric, the selected
    ''' inductor data nodes are shown again with the new limit.
    ''' </summary>
    Private Sub TextBox_Mag_Min_Impedanz_Inductor_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Mag_Min_Impedanz_Inductor.KeyUp
        If e.KeyCode = Keys.Enter Then
            TextBox_Mag_Min_Impedanz_Inductor.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_Mag_Min_Impedanz_Inductor.Text)
            If IsNumeric(TextBox_Mag_Min_Impedanz_Inductor.Text) Then
                zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()
            End If
        End If
    End Sub

End Class
