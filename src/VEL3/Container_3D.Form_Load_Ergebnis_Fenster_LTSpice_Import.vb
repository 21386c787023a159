' Runs the 3D simulation window: it builds the project tree and toolbar at load, lays out the
' magnitude and phase plots beside a settings panel, and lets the user open the element input
' form, drag the legend and pick plot options that redraw the curves. Most plot handlers share one
' pattern: update a shared axis value or flag, then call zeichne_Strom_Daten_aus_3D or
' zeichne_Spannungs_Daten_aus_3D depending on whether Label_Was_soll_Dargestellt_werden reads "i"
' or "u". Right-clicking a plot stores its name in welche_pictureBox_wurde_Angeklickt, which the
' context-menu handlers later read. The LTSpice import parses tab-separated text exports into tree
' nodes whose Tag holds the curve data.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO
Imports System.Drawing.Drawing2D
Partial Public Class Container_3D
    Inherits Form

    ''' <summary>
    ''' Commits the lower phase-axis limit and redraws; nothing happens until Enter is pressed.
    ''' </summary>
    Private Sub TextBox_Phase_Min_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Phase_Min_3D.KeyUp
        ' Non-numeric text is ignored, so the stored axis value keeps its last valid number.
        If IsNumeric(TextBox_Phase_Min_3D.Text) Then
            If e.KeyCode = Keys.Enter Then
                ' The text is converted implicitly to the numeric axis field; the IsNumeric check
                ' above keeps this conversion from failing.
                y_Achse_Start_Wert_Phase_3D_Simulation = TextBox_Phase_Min_3D.Text
                ' Any label text other than "i" or "u" updates the axis value without redrawing.
                If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
                    Call zeichne_Strom_Daten_aus_3D()
                End If
                If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
                    Call zeichne_Spannungs_Daten_aus_3D()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters keystrokes through Eingabe_in_Text_Box_nur_Zahlen before they reach the text, so the
    ''' KeyUp handler mostly sees numbers.
    ''' </summary>
    Private Sub TextBox_Frequenz_Max_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox_Frequenz_Max_3D.KeyPress

        Call Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Frequenz_Max_3D) 'führt dazu das nur Zahlen eingegeben werden können
    End Sub
    ''' <summary>
    ''' Same Enter-to-commit pattern as the phase box, but for the upper end of the frequency axis.
    ''' </summary>
    Private Sub TextBox_Frequenz_Max_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Frequenz_Max_3D.KeyUp

        If IsNumeric(TextBox_Frequenz_Max_3D.Text) Then
            If e.KeyCode = Keys.Enter Then
                x_Achse_Ende_Wert_3D_Simulation = TextBox_Frequenz_Max_3D.Text
                If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
                    Call zeichne_Strom_Daten_aus_3D()
                End If
                If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
                    Call zeichne_Spannungs_Daten_aus_3D()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Keystroke filter for the lower frequency box; the helper is passed TextBox_Mag_Max_3D as its
    ''' third argument.
    ''' </summary>
    Private Sub TextBox_Frequenz_Min_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox_Frequenz_Min_3D.KeyPress

        Call Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Mag_Max_3D) 'führt dazu das nur Zahlen eingegeben werden können
    End Sub
    ''' <summary>
    ''' Commits the lower end of the frequency axis on Enter and redraws the active quantity.
    ''' </summary>
    Private Sub TextBox_Frequenz_Min_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Frequenz_Min_3D.KeyUp

        If IsNumeric(TextBox_Frequenz_Min_3D.Text) Then
            If e.KeyCode = Keys.Enter Then
                x_Achse_Start_Wert_3D_Simulation = TextBox_Frequenz_Min_3D.Text
                If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
                    Call zeichne_Strom_Daten_aus_3D()
                End If
                If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
                    Call zeichne_Spannungs_Daten_aus_3D()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Positions the settings panel at the right edge and splits the remaining space vertically
    ''' between the magnitude and phase plots; the flag additionally applies the background colour
    ''' and places the legend.
    ''' </summary>
    Public Sub Ergebnisse_Frequenz_Fenster_Anordnen(ByVal hintergrund_farbe As Color, ByVal Load_oder_Resize As Boolean)
        Panel_for_Settings.Width = 250
        ' Right-aligns the 250-pixel settings panel with a 40-pixel margin, e.g. a 1000-pixel
        ' results panel gives Left = 1000 - 250 - 40 = 710.
        Panel_for_Settings.Left = Panel_3D_Ergebnisse.Width - Panel_for_Settings.Width - 40
        Panel_for_Settings.Top = 50

        Panel_for_PictureBoxen.Left = Panel_3D_Ergebnisse.Left
        Panel_for_PictureBoxen.Top = Panel_3D_Ergebnisse.Top
        Panel_for_PictureBoxen.Height = Panel_3D_Ergebnisse.Height
        ' The plot area takes all width left of the settings panel, 710 pixels in the example
        ' above.
        Panel_for_PictureBoxen.Width = Panel_for_Settings.Left
        PictureBox_Mag_3D.Left = Panel_for_PictureBoxen.Left
        PictureBox_Mag_3D.Top = Panel_for_PictureBoxen.Top
        PictureBox_Mag_3D.Width = Panel_for_PictureBoxen.Width
        ' Each plot gets half the height minus one pixel; 600 pixels gives 299 for each, with the
        ' Double result rounded on assignment to the Integer property.
        PictureBox_Mag_3D.Height = Panel_for_PictureBoxen.Height / 2 - 1
        PictureBox_Phase_3D.Left = Panel_for_PictureBoxen.Left
        ' The phase plot starts right at the half-height mark, so the two plots stack with no
        ' overlap.
        PictureBox_Phase_3D.Top = Panel_for_PictureBoxen.Height / 2 - 1
        PictureBox_Phase_3D.Width = Panel_for_PictureBoxen.Width
        PictureBox_Phase_3D.Height = Panel_for_PictureBoxen.Height / 2 - 1

        GroupBox2.Left = 50
        ' Centres GroupBox2 vertically in the settings panel, shifted 50 pixels up.
        GroupBox2.Top = Panel_for_Settings.Height / 2 - GroupBox2.Height / 2 - 50
        GroupBox1.Left = 50
        ' GroupBox1 sits directly above GroupBox2 and GroupBox3 directly below it, so moving
        ' GroupBox2 moves the whole stack.
        GroupBox1.Top = GroupBox2.Top - GroupBox1.Height - 0
        GroupBox3.Left = 50
        GroupBox3.Top = GroupBox2.Top + GroupBox2.Height + 0

        ' Colours and legend position are applied only when the flag is True; otherwise only sizes
        ' and positions change.
        If Load_oder_Resize Then
            PictureBox_Mag_3D.BackColor = hintergrund_farbe
            PictureBox_Phase_3D.BackColor = hintergrund_farbe
            Panel_for_PictureBoxen.BackColor = hintergrund_farbe
            Panel_for_Settings.BackColor = hintergrund_farbe

            ' Places the legend 100 pixels left of the settings panel, over the plot area; after
            ' that the user can drag it.
            PictureBox_3D_Legende.Left = Panel_for_Settings.Left - 100
            PictureBox_3D_Legende.Top = 20
        End If
    End Sub
    ''' <summary>
    ''' Opens the shared input form for a voltage source; the guard stops a second Show while the
    ''' form is already visible.
    ''' </summary>
    Private Sub PictureBox_add_Spannungsquelle_3D_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Spannungsquelle_3D.Click
        If Not (My.Forms.Container_3D_Eingabefenster.Visible) Then
            ' A "0" here and the window caption are all that differ between the five add handlers;
            ' the caption names the element type to create.
            My.Forms.Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = "0"
            My.Forms.Container_3D_Eingabefenster.Text = "Erstelle Spannungsquelle"
            My.Forms.Container_3D_Eingabefenster.Show(Me)
            My.Forms.Container_3D_Eingabefenster.Visible = True
        End If
    End Sub
    Private Sub PictureBox_add_Stromquelle_3D_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Stromquelle_3D.Click
        If Not (My.Forms.Container_3D_Eingabefenster.Visible) Then
            My.Forms.Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = "0"
            My.Forms.Container_3D_Eingabefenster.Text = "Erstelle Stromquelle"
            My.Forms.Container_3D_Eingabefenster.Show(Me)
            My.Forms.Container_3D_Eingabefenster.Visible = True
        End If
    End Sub

    Private Sub PictureBox_add_Wire_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Wire.Click
        If Not (My.Forms.Container_3D_Eingabefenster.Visible) Then
            My.Forms.Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = "0"
            My.Forms.Container_3D_Eingabefenster.Text = "Erstelle Wire"
            My.Forms.Container_3D_Eingabefenster.Show(Me)
            My.Forms.Container_3D_Eingabefenster.Visible = True
        End If
    End Sub

    Private Sub PictureBox_RLC_Seriel_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox_RLC_Seriel.Click
        If Not (My.Forms.Container_3D_Eingabefenster.Visible) Then
            My.Forms.Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = "0"
            My.Forms.Container_3D_Eingabefenster.Text = "Erstelle RLC Seriel"
            My.Forms.Container_3D_Eingabefenster.Show(Me)
            My.Forms.Container_3D_Eingabefenster.Visible = True
        End If


    End Sub

    Private Sub PictureBox_RLC_Parallel_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox_RLC_Parallel.Click
        If Not (My.Forms.Container_3D_Eingabefenster.Visible) Then
            My.Forms.Container_3D_Eingabefenster.Objekt_TAG_zum_Löschen.Text = "0"
            My.Forms.Container_3D_Eingabefenster.Text = "Erstelle RLC Parallel"
            My.Forms.Container_3D_Eingabefenster.Show(Me)
            My.Forms.Container_3D_Eingabefenster.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Hover highlight using the colour set in Container_3D_Load; MouseLeave restores white, so
    ''' each button needs both handlers.
    ''' </summary>
    Private Sub PictureBox_add_Spannungsquelle_3D_MouseHover(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Spannungsquelle_3D.MouseHover
        PictureBox_add_Spannungsquelle_3D.BackColor = Maus_Over_Farbe
    End Sub

    ''' <summary>
    ''' Restores the default white background once the pointer leaves.
    ''' </summary>
    Private Sub PictureBox_add_Spannungsquelle_3D_MouseLeave(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Spannungsquelle_3D.MouseLeave
        PictureBox_add_Spannungsquelle_3D.BackColor = Color.White
    End Sub

    Private Sub PictureBox_add_Stromquelle_3D_MouseHover(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Stromquelle_3D.MouseHover
        PictureBox_add_Stromquelle_3D.BackColor = Maus_Over_Farbe
    End Sub

    Private Sub PictureBox_add_Stromquelle_3D_MouseLeave(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Stromquelle_3D.MouseLeave
        PictureBox_add_Stromquelle_3D.BackColor = Color.White
    End Sub

    Private Sub PictureBox_RLC_Seriel_MouseHover(sender As System.Object, e As System.EventArgs) Handles PictureBox_RLC_Seriel.MouseHover
        PictureBox_RLC_Seriel.BackColor = Maus_Over_Farbe
    End Sub

    Private Sub PictureBox_RLC_Seriel_MouseLeave(sender As System.Object, e As System.EventArgs) Handles PictureBox_RLC_Seriel.MouseLeave
        PictureBox_RLC_Seriel.BackColor = Color.White
    End Sub

    Private Sub PictureBox_RLC_Parallel_MouseHover(sender As System.Object, e As System.EventArgs) Handles PictureBox_RLC_Parallel.MouseHover
        PictureBox_RLC_Parallel.BackColor = Maus_Over_Farbe
    End Sub

    Private Sub PictureBox_RLC_Parallel_MouseLeave(sender As System.Object, e As System.EventArgs) Handles PictureBox_RLC_Parallel.MouseLeave
        PictureBox_RLC_Parallel.BackColor = Color.White
    End Sub
    Private Sub PictureBox_add_Wire_MouseHover(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Wire.MouseHover
        PictureBox_add_Wire.BackColor = Maus_Over_Farbe
    End Sub

    Private Sub PictureBox_add_Wire_MouseLeave(sender As System.Object, e As System.EventArgs) Handles PictureBox_add_Wire.MouseLeave
        PictureBox_add_Wire.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Passes the subtitle text straight through to UserControl11.
    ''' </summary>
    Public Sub Sub_Titel_an_aus(ByVal AnzeigeText As String)
        UserControl11.SubTitel_an_aus(AnzeigeText)
    End Sub

    ''' <summary>
    ''' On closing, shows a wait message over the whole form and deletes the tmp3D folder below the
    ''' program directory before the form goes away.
    ''' </summary>
    Private Sub Container_3D_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim striPfad As String
        Protokol_3D_TextBox.Dock = DockStyle.Fill
        Protokol_3D_TextBox.Clear()
        Protokol_3D_TextBox.Visible = True
        Protokol_3D_TextBox.Text = "   wird beendet..... bitte warten......."
        ' Refresh forces the message to paint now, since the folder deletion and sleep below block
        ' the UI thread.
        Protokol_3D_TextBox.Refresh()
        striPfad = Application.StartupPath
        ' The folder is removed only if it exists, so the two-second pause happens only when
        ' something was deleted.
        If ist_Folder_vorhanden(striPfad + "\tmp3D") Then
            delete_folder(striPfad + "\tmp3D")
            ' Blocks closing for two seconds after the delete call returns.
            Threading.Thread.Sleep(2000)
        End If
    End Sub
    ''' <summary>
    ''' Builds the form state once: colours, ini parameters, toolbar icons, the fixed tree
    ''' structure, tool images, axis text boxes, layout and the initial visible panel.
    ''' </summary>
    Private Sub Container_3D_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' RGB packs the channels as a Win32 colour value, which FromWin32 turns back into a Color.
        Maus_Over_Farbe = ColorTranslator.FromWin32(RGB(230, 250, 255))
        Knoten_Selektiert_Back_Farbe = Color.FromArgb(51, 153, 255)
        Knoten_Selektiert_Fore_Farbe = Color.White
        PictureBox_3D_Legende.Cursor = Cursors.SizeAll

        ' The ini parameters load before the axis text boxes are filled below, so those boxes show
        ' the values as they stand after this call.
        Call Lade_ini_File_3D_parameter()
        Start_Load = True
        KeyPreview = True
        DoubleBuffered = True
        StartPosition = FormStartPosition.Manual
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Left = 0
        Top = 0
        open_File_ToolStripButton1.Image = My.Forms.Hauptfenster.Basic_ImageList.Images(0)
        open_File_ToolStripButton1.ToolTipText = "öffne Daten ........"
        speicher_File_ToolStripButton1.Image = My.Forms.Hauptfenster.Basic_ImageList.Images(1)
        speicher_File_ToolStripButton1.ToolTipText = "speicher Daten ........"
        Grid_ON_OFF_ToolStripButton1.Image = My.Forms.Hauptfenster.Basic_ImageList.Images(2)
        Grid_ON_OFF_ToolStripButton1.ToolTipText = "Grid on / off"
        new_ToolStripButton1.Image = My.Forms.Hauptfenster.Basic_ImageList.Images(3)
        new_ToolStripButton1.ToolTipText = "neues Projekt, lösche alle Daten"

        ' These indexes must match the order of list below, because the tree nodes are added in
        ' that order and later addressed by these numbers.
        Treeview_3D_Modelle = 0
        Treeview_3D_Ports = 1
        Treeview_3D_Quellen = 2
        Treeview_3D_RLC = 3
        Treeview_3D_GND_Plane = 4
        Treeview_3D_Simulations_Settings = 5
        Treeview_3D_Ergebnisse = 6
        Treeview_3D_Ergebnisse_tmp = 7

        ' Eight entries (0 to 7), one per top-level tree node.
        Dim list(7) As String
        Dim i As Integer

        list(0) = "Modelle"
        list(1) = "S-Parameter Port"
        list(2) = "Quellen"
        list(3) = "RLC"
        list(4) = "GND Plane"
        list(5) = "Simulations Settings"
        list(6) = "Simulations Ergebnisse"
        list(7) = "Ergebnisse"

        ' Each top-level node gets Name "Hauptknoten" plus its index and the index as Tag, e.g.
        ' "GND Plane" gets Name "Hauptknoten4" and Tag "4".
        For i = 0 To UBound(list, 1)
            Dim parent_node As New TreeNode
            parent_node.Text = list(i)
            parent_node.Name = "Hauptknoten" & i.ToString
            ' Tag holds the index as a string, not a number.
            parent_node.Tag = i.ToString
            parent_node.SelectedImageIndex = 0
            parent_node.ImageIndex = 0
            TreeView_3D.Nodes.Add(parent_node)
        Next i
        TreeView_3D.ImageList = My.Forms.Hauptfenster.Treeview_ImageList

        ' The same three result views are added under both the Ergebnisse node (index 6) and the
        ' Ergebnisse tmp node (index 7).
        Dim Eigenschaft_liste(2) As String
        Eigenschaft_liste(0) = "Ströme auf Geometrie"
        Eigenschaft_liste(1) = "Ströme über Frequenz"
        Eigenschaft_liste(2) = "Spannung über Frequenz"
        For i = 0 To UBound(Eigenschaft_liste, 1)
            Dim Link_new_Node As New TreeNode
            Link_new_Node.Text = Eigenschaft_liste(i)
            Link_new_Node.Name = "Unterknoten_Strom" & i.ToString
            Link_new_Node.Tag = i.ToString
            Link_new_Node.SelectedImageIndex = 0
            Link_new_Node.ImageIndex = 0
            TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes.Add(Link_new_Node)
        Next
        ' The second copy uses the name prefix "Unterknoten_Strom_tmp" so its nodes can be told
        ' apart from the first set by name.
        For i = 0 To UBound(Eigenschaft_liste, 1)
            Dim Link_new_Node As New TreeNode
            Link_new_Node.Text = Eigenschaft_liste(i)
            Link_new_Node.Name = "Unterknoten_Strom_tmp" & i.ToString
            Link_new_Node.Tag = i.ToString
            Link_new_Node.SelectedImageIndex = 0
            Link_new_Node.ImageIndex = 0
            TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes.Add(Link_new_Node)
        Next

        PictureBox_add_Wire.Image = Container_3D_ImageList.Images(0)
        PictureBox_add_Wire.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox_RLC_Seriel.Image = Container_3D_ImageList.Images(1)
        PictureBox_RLC_Seriel.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox_RLC_Parallel.Image = Container_3D_ImageList.Images(2)
        PictureBox_RLC_Parallel.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox_add_Spannungsquelle_3D.Image = Container_3D_ImageList.Images(3)
        PictureBox_add_Spannungsquelle_3D.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox_add_Stromquelle_3D.Image = Container_3D_ImageList.Images(4)
        PictureBox_add_Stromquelle_3D.SizeMode = PictureBoxSizeMode.StretchImage

        ' Copies the current axis limits into their text boxes so that what is shown matches what
        ' the plots use.
        TextBox_Mag_Max_3D.Text = y_Achse_Ende_Wert_Mag_3D_Simulation.ToString
        TextBox_Mag_Min_3D.Text = y_Achse_Start_Wert_Mag_3D_Simulation.ToString
        TextBox_Phase_Max_3D.Text = y_Achse_Ende_Wert_Phase_3D_Simulation.ToString
        TextBox_Phase_Min_3D.Text = y_Achse_Start_Wert_Phase_3D_Simulation.ToString
        TextBox_Frequenz_Max_3D.Text = x_Achse_Ende_Wert_3D_Simulation.ToString
        TextBox_Frequenz_Min_3D.Text = x_Achse_Start_Wert_3D_Simulation.ToString

        ' Lays out the plots with a white background and places the legend, using the Load branch
        ' of the arrangement method.
        Call Ergebnisse_Frequenz_Fenster_Anordnen(Color.White, True)

        TreeView_3D.ExpandAll()
        TreeView_3D.AllowDrop = True
        TreeView_3D.HideSelection = True
        ' Starts with the Modelle node selected and the matching panel filling the form.
        TreeView_3D.SelectedNode = TreeView_3D.Nodes(Treeview_3D_Modelle)

        Panel_3D_Add_Modelle.Dock = DockStyle.Fill
        Panel_3D_Add_Modelle.Visible = True

        ' Adds one placeholder child under the GND Plane node with text "not defined" and Tag
        ' "0/0".
        Dim new_Node As New TreeNode
        new_Node.Text = "not defined"
        new_Node.Name = "GND_Plane"
        new_Node.Tag = "0/0"

        TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes.Add(new_Node)


        ' Grid on and focus moved to the 3D view host so keyboard navigation works at once.
        UserControl11.Grid_an_aus(True)
        ElementHost_3D_Objekte.Focus()
        Call Sub_Titel_an_aus("press 'space-key' ... : reset zoom" & Chr(13) & Chr(10) & _
            "press 'ctrl-l/r/u/d' Links/Rechts/Oben/Unten")
        TabControl_3D_Simulation_Start.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Left button starts a legend drag by storing its location and the grab point in screen
    ''' coordinates; right button opens the legend context menu.
    ''' </summary>
    Private Sub PictureBox_3D_Legende_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_3D_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Screen coordinates are used because the legend itself moves during the drag, which
            ' would shift any coordinates taken relative to it.
            nStartPos = PictureBox_3D_Legende.Location
            nDragPos = PictureBox_3D_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Container_3D_click_picture_Box_Legende_ContextMenuStrip.Show(PictureBox_3D_Legende, e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' While the left button is held, the legend follows the pointer by the screen distance moved
    ''' since MouseDown.
    ''' </summary>
    Private Sub PictureBox_3D_Legende_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_3D_Legende.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nDragPos2 As Point = PictureBox_3D_Legende.PointToScreen(New Point(e.X, e.Y))
            ' Example: start (100, 20), grabbed at screen (500, 300), pointer now at (520, 310),
            ' giving the new location (120, 30).
            PictureBox_3D_Legende.Location = New Point(nStartPos.X + nDragPos2.X - nDragPos.X, nStartPos.Y + nDragPos2.Y - nDragPos.Y)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the radio button being checked and the one being unchecked, so
    ''' each change in the group redraws the active plot.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
            Call zeichne_Strom_Daten_aus_3D()
        End If
        If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
            Call zeichne_Spannungs_Daten_aus_3D()
        End If

    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
            Call zeichne_Strom_Daten_aus_3D()
        End If
        If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
            Call zeichne_Spannungs_Daten_aus_3D()
        End If
    End Sub

    ''' <summary>
    ''' Linear or logarithmic frequency axis; redraws the current quantity so the new scale takes
    ''' effect.
    ''' </summary>
    Private Sub RadioButton_X_Achse_Lin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton_X_Achse_Lin.CheckedChanged
        If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
            Call zeichne_Strom_Daten_aus_3D()
        End If
        If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
            Call zeichne_Spannungs_Daten_aus_3D()
        End If

    End Sub

    Private Sub RadioButton_X_Achse_Log_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton_X_Achse_Log.CheckedChanged
        If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
            Call zeichne_Strom_Daten_aus_3D()
        End If
        If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
            Call zeichne_Spannungs_Daten_aus_3D()
        End If
    End Sub

    ''' <summary>
    ''' Shows the shared plot context menu and records which plot was clicked so the menu handlers
    ''' know their target.
    ''' </summary>
    Private Sub PictureBox_Mag_3D_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_Mag_3D.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Container_3D_click_picture_Box_ContextMenuStrip.Show(PictureBox_Mag_3D, e.X, e.Y)
            ' ContextMenuStrip.Show returns at once, so this name is stored before the user can
            ' pick a menu item.
            welche_pictureBox_wurde_Angeklickt = "PictureBox_Mag_3D"
        End If
    End Sub
    ''' <summary>
    ''' Toggles data-point markers only for the plot last right-clicked; magnitude and phase keep
    ''' separate flags.
    ''' </summary>
    Private Sub ShowDataPointsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowDataPointsToolStripMenuItem.Click

        If (welche_pictureBox_wurde_Angeklickt = "PictureBox_Mag_3D") Then
            ' Flips the magnitude flag, then redraws so the change shows immediately.
            If (Daten_Punkte_Spannung_Strom_Darstellen = False) Then
                Daten_Punkte_Spannung_Strom_Darstellen = True
            Else
                Daten_Punkte_Spannung_Strom_Darstellen = False
            End If
            If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
                Call zeichne_Strom_Daten_aus_3D()
            End If
            If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
                Call zeichne_Spannungs_Daten_aus_3D()
            End If
        End If
        If (welche_pictureBox_wurde_Angeklickt = "PictureBox_Phase_3D") Then
            If (Daten_Punkte_Phase_Darstellen = False) Then
                Daten_Punkte_Phase_Darstellen = True
            Else
                Daten_Punkte_Phase_Darstellen = False
            End If
            If (Label_Was_soll_Dargestellt_werden.Text = "i") Then
                Call zeichne_Strom_Daten_aus_3D()
            End If
            If (Label_Was_soll_Dargestellt_werden.Text = "u") Then
                Call zeichne_Spannungs_Daten_aus_3D()
            End If
        End If
    End Sub
    Private Sub PictureBox_Phase_3D_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_Phase_3D.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Container_3D_click_picture_Box_ContextMenuStrip.Show(PictureBox_Phase_3D, e.X, e.Y)
            welche_pictureBox_wurde_Angeklickt = "PictureBox_Phase_3D"
        End If
    End Sub

    ''' <summary>
    ''' Imports one or more LTSpice text exports; each file becomes a child node of the selected
    ''' tree node holding the converted curve as text.
    ''' </summary>
    Private Sub LTSpiceExporttxtToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LTSpiceExporttxtToolStripMenuItem.Click

        ' Multiselect is switched on only for this dialog and switched off again at the end.
        Container_3D_OpenFileDialog.Multiselect = True
        Container_3D_OpenFileDialog.FileName = ""
        Container_3D_OpenFileDialog.Filter = "LT- Spice export|*.txt;"
        If Container_3D_OpenFileDialog.ShowDialog() = DialogResult.OK Then
            For i As Integer = 0 To UBound(Container_3D_OpenFileDialog.FileNames)
                ' InStr with CompareMethod.Text ignores case, so any path containing ".txt"
                ' passes; others get an info box and are skipped.
                If InStr(Container_3D_OpenFileDialog.FileNames(i), ".txt", CompareMethod.Text) > 0 Or InStr(Container_3D_OpenFileDialog.FileNames(i), ".TXT", CompareMethod.Text) > 0 Then
                Else
                    MessageBox.Show("Datei extension : *.txt", "info : " + Path.GetFileName(Container_3D_OpenFileDialog.FileNames(i)), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Continue For
                End If
                Dim neue_Name As String
                neue_Name = Path.GetFileNameWithoutExtension(Container_3D_OpenFileDialog.FileNames(i))
                Dim lines() As String = Nothing
                lines = System.IO.File.ReadAllLines(Container_3D_OpenFileDialog.FileNames(i))
                If lines Is Nothing Then
                    Exit Sub
                End If
                Dim string_array() As String
                Dim neue_liste As String = ""
                ' The first data line is checked for the "dB" marker to accept the format before
                ' anything is parsed.
                string_array = lines(1).Split(vbTab)
                ' The string is compared as a number, so a frequency of exactly 0 is replaced by
                ' 0.000001.
                If string_array(0) = 0 Then ' wurde eingefügt weil die Simulatio genau bei 0 Hz schon Probleme macht
                    string_array(0) = (0.000001)
                End If
                Dim dB_vorhanden As String = ""
                ' InStr returns the match position, which counts as True when it is greater than
                ' zero.
                If InStr(string_array(1), "dB") Then
                    dB_vorhanden = "dB"
                End If
                If dB_vorhanden = "" Then
                    MessageBox.Show("unknown data format !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit For ends the loop over files, so files after an unrecognised one are
                    ' not imported.
                    Exit For
                End If
                Dim Strom_Data, Strom_phase As String
                Dim x_Wert_org As Double
                Dim new_Node As TreeNode
                neue_liste = ""
                ' Each line is expected as frequency, tab, then "(magnitude dB,phase°)", e.g.
                ' "1000<tab>(-20dB,45°)".
                For i1 = 1 To UBound(lines) Step 1
                    string_array = lines(i1).Split(vbTab)
                    If string_array(0) = 0 Then ' wurde eingefügt weil die Simulatio genau bei 0 Hz schon Probleme macht
                        string_array(0) = (0.000001)
                    End If
                    Dim array2() As String
                    ' Splitting on the comma separates magnitude and phase: "(-20dB" becomes "-20"
                    ' and "45°)" becomes "45".
                    array2 = string_array(1).Split(",")
                    Strom_Data = Replace(array2(0), "(", "")
                    Strom_Data = Replace(Strom_Data, "dB", "")
                    ' Removing "°)" leaves the phase as a bare number string.
                    Strom_phase = Replace(array2(1), "°)", "")

                    x_Wert_org = string_array(0)
                    If x_Wert_org = 0 Then
                        x_Wert_org = 0.000001
                    End If
                    ' Frequency is divided by 10^6, so 1000 becomes 0.001.
                    x_Wert_org = x_Wert_org / 10 ^ 6

                    ' dB is turned into a linear ratio via 10^(dB/20), e.g. -20 dB gives 0.1; each
                    ' point adds the triple "0.001 0.1 45 " to the list.
                    neue_liste = neue_liste & x_Wert_org & " " & 10 ^ (Strom_Data / 20) & " " & Strom_phase & " "
                Next
                new_Node = New TreeNode
                new_Node.Text = neue_Name
                ' The name joins fixed text, a separator string and the colour entry picked by the
                ' file's position in the selection.
                new_Node.Name = "LT-Spice import62suaMelluMpfad_der_Datei62suaMelluM" & Linien_Farben_3D_Simulation(i) & "62suaMelluM262suaMelluM0"
                new_Node.BackColor = Color.White
                new_Node.ForeColor = Color.Black
                ' Tag carries the whole space-separated list of frequency, linear magnitude and
                ' phase triples.
                new_Node.Tag = neue_liste

                ' The node is added under whichever tree node is selected at this moment.
                TreeView_3D.SelectedNode.Nodes.Add(new_Node)

            Next i
        End If
        ' Multiselect is reset here, after all files are handled or the dialog is cancelled.
        Container_3D_OpenFileDialog.Multiselect = False
    End Sub

    ''' <summary>
    ''' Copies the results of the last right-clicked plot, passing 1 for magnitude and 2 for phase.
    ''' </summary>
    Private Sub CopyToClipboardToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        If (welche_pictureBox_wurde_Angeklickt = "PictureBox_Mag_3D") Then
            copy_Ergebnisse_u_i_in_clipboard(1)
        End If
        If (welche_pictureBox_wurde_Angeklickt = "PictureBox_Phase_3D") Then
            copy_Ergebnisse_u_i_in_clipboard(2)
        End If
    End Sub


End Class
