' Runs the S-parameter window: it sets up controls and state on load, lays out the plot area and
' the message panel, and redraws when panels resize. It also highlights tree nodes by index
' filters, lets the legend and marker boxes be dragged, and saves settings on close. Load creates
' a placeholder "no data" node, loads the ini file and then calls the layout methods; resize
' events call the same layout methods again. The filter relies on the highlight colours set in
' Load, and both drag handlers share nStartPos and nDragPos. FormClosing sets a flag that stops
' Panel3_SizeChanged from redrawing while the form shuts down.
Imports System.Security.Cryptography
Imports VEL3_decomp
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Threading

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Highlights the child nodes of aktueller_Node whose S-parameter indices match the X and Y
    ''' filter boxes, then redraws the magnitude plot. Each node's text has every "S", "Z" and "Y"
    ''' removed and is split on commas, so "S2,1" becomes {"2","1"}. A literal "x" or "y" stands for
    ''' any index; a comma list of numbers picks exact indices. The four filter blocks are checked
    ''' one after another, and more than one can apply.
    ''' </summary>
    Private Sub S_Parameter_Show_Filter_Parameter_Button_Click(sender As System.Object, e As System.EventArgs) Handles S_Parameter_Show_Filter_Parameter_Button.Click
        Dim My_Node As My_S_Parameter_Node
        Dim xy_Node As My_S_Parameter_Node = aktueller_Node

        Dim Split_Array() As String

        ' Resets every child to white/black first, so only nodes matched by the current filter
        ' stay highlighted.
        For Each My_Node In xy_Node.Nodes

            My_Node.BackColor = Color.White
            My_Node.ForeColor = Color.Black

        Next


        Dim Select_long_Array() As String
        Dim filter_Knoten_Name As String
        Dim filter_ext_name As String
        Dim x_select As Object
        Dim y_select As Object

        Dim laenge As Integer
        Dim index As Integer = 0

        ' Only commas separate values; RemoveEmptyEntries drops blanks, so "1,,3" gives {"1","3"}
        ' and an empty box gives an empty array.
        Split_Array = New String() {","}


        filter_Knoten_Name = X_filter_S_Parameter_TextBox.Text
        filter_ext_name = Y_filter_S_Parameter_TextBox.Text

        x_select = filter_Knoten_Name.Split(Split_Array, StringSplitOptions.RemoveEmptyEntries)
        y_select = filter_ext_name.Split(Split_Array, StringSplitOptions.RemoveEmptyEntries)

        '-----------------------------  SxyLx - Split-Array Einlesen ------------------------------------
        If filter_Knoten_Name = "x" And filter_ext_name = "y" Then
            For Each My_Node In xy_Node.Nodes
                Select_long_Array = Replace(Replace(Replace(My_Node.Text, "S", ""), "Z", ""), "Y", "").Split(Split_Array, StringSplitOptions.RemoveEmptyEntries)
                Try
                    If Not Select_long_Array(0) = Select_long_Array(1) Then
                        My_Node.BackColor = Knoten_Selektiert_Back_Farbe
                        My_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
                    End If
                Catch ex As Exception
                    My_Node.BackColor = Color.White
                    My_Node.ForeColor = Color.Black
                End Try
            Next
        End If
        ' X="x", Y="x" selects diagonal nodes only, e.g. "S3,3".
        If filter_Knoten_Name = "x" And filter_ext_name = "x" Then
            For Each My_Node In xy_Node.Nodes
                Select_long_Array = Replace(Replace(Replace(My_Node.Text, "S", ""), "Z", ""), "Y", "").Split(Split_Array, StringSplitOptions.RemoveEmptyEntries)
                Try
                    If Select_long_Array(0) = Select_long_Array(1) Then
                        My_Node.BackColor = Knoten_Selektiert_Back_Farbe
                        My_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
                    End If
                Catch ex As Exception
                    My_Node.BackColor = Color.White
                    My_Node.ForeColor = Color.Black
                End Try
            Next
        End If

        '-----------------------------  Sxly - Split-Array Einlesen -------------------------------------
        If UBound(x_select) >= 0 AndAlso IsNumeric(x_select(0)) And filter_ext_name = "y" Then
            laenge = UBound(x_select)
            index = 0
            While index <= laenge
                For Each My_Node In xy_Node.Nodes
                    Select_long_Array = Replace(Replace(Replace(My_Node.Text, "S", ""), "Z", ""), "Y", "").Split(Split_Array, StringSplitOptions.RemoveEmptyEntries)
                    Try
                        ' The match is a text comparison, so "01" in the filter would not match a
                        ' node index of "1".
                        If Select_long_Array(0) = x_select(index) Then
                            My_Node.BackColor = Knoten_Selektiert_Back_Farbe
                            My_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
                        End If
                    Catch ex As Exception
                        My_Node.BackColor = Color.White
                        My_Node.ForeColor = Color.Black
                    End Try
                Next
                index += 1
            End While

        End If

        '-----------------------------  SxlyL - Split-Array Einlesen -------------------------------------
        If filter_Knoten_Name = "x" And UBound(y_select) >= 0 AndAlso IsNumeric(y_select(0)) Then
            laenge = UBound(y_select)
            index = 0

            While index <= laenge
                For Each My_Node In xy_Node.Nodes
                    Select_long_Array = Replace(Replace(Replace(My_Node.Text, "S", ""), "Z", ""), "Y", "").Split(Split_Array, StringSplitOptions.RemoveEmptyEntries)
                    Try
                        ' Nodes with only one part after splitting throw here and are painted
                        ' white.
                        If Select_long_Array(1) = y_select(index) Then
                            My_Node.BackColor = Knoten_Selektiert_Back_Farbe
                            My_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
                        End If
                    Catch ex As Exception
                        My_Node.BackColor = Color.White
                        My_Node.ForeColor = Color.Black
                    End Try
                Next
                index += 1
            End While

        End If

        ' Redraws so the plot reflects the new selection colours.
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)


    End Sub

    Private Sub S_Parameter_Filter_Show_Panel_Resize(sender As System.Object, e As System.EventArgs) Handles S_Parameter_Filter_Show_Panel.Resize

        ' Keeps the help button 50 px from the panel's right edge whenever the panel is resized.
        S_Parameter_Help_Show_Filter_Button.Left = S_Parameter_Filter_Show_Panel.Width - 50


    End Sub

    Private Sub AC_Model_Eigenschaften_Panel_Resize(sender As System.Object, e As System.EventArgs) Handles AC_Model_Eigenschaften_Panel.Resize

        ' Same right-edge anchoring for the AC-sources help button.
        S_Parameter_Help_AC_Quellen_Button.Left = AC_Model_Eigenschaften_Panel.Width - 50


    End Sub

    ''' <summary>
    ''' Docks the message panel at the right with a fixed width and sizes the left panel to fill the
    ''' rest of Panel4. Example: Panel4 width 1200 gives the left panel 1200 - 540 - 5 = 655.
    ''' </summary>
    Public Sub S_Param_Protokol_Fenster_Anordnen()
        Nachrichten_Panel.Dock = DockStyle.Right
        Nachrichten_Panel.BorderStyle = BorderStyle.FixedSingle

        Nachrichten_Panel.Width = 540

        ' The list height leaves room for the toolstrip plus a 10 px margin inside Panel4.
        Nachrichten_ListView_S_Par.Height = Panel4.Height - Nachrichten_ToolStrip.Height - 10

        Nachrichten_Panel_links.Left = 0
        Nachrichten_Panel_links.Top = Nachrichten_Panel.Top
        Nachrichten_Panel_links.Height = Nachrichten_Panel.Height
        Nachrichten_Panel_links.Width = Panel4.Width - Nachrichten_Panel.Width - 5

    End Sub

    ''' <summary>
    ''' Builds the initial state of the window. It also fixes the order in which the ini values are
    ''' read and the layout methods run.
    ''' </summary>
    Private Sub Container_S_Parameter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TreeView_S_parameter.ImageList = S_Parameter_ImageList
        open_File_ToolStripButton1.Image = Hauptfenster.Basic_ImageList.Images(0)
        open_File_ToolStripButton1.ToolTipText = "öffne Projekt Daten ........"
        ' The open, save and new buttons get their icons but start disabled.
        open_File_ToolStripButton1.Enabled = False
        speicher_File_ToolStripButton1.Image = Hauptfenster.Basic_ImageList.Images(1)
        speicher_File_ToolStripButton1.ToolTipText = "speicher Projekt Daten ........"
        speicher_File_ToolStripButton1.Enabled = False
        new_ToolStripButton1.Image = Hauptfenster.Basic_ImageList.Images(3)
        new_ToolStripButton1.ToolTipText = "neues Projekt, lösche alle Daten"
        new_ToolStripButton1.Enabled = False
        Me.KeyPreview = True

        ' The tmp_S_Par folder under the start path is emptied on each start by deleting and
        ' recreating it. The 500 ms pause sits between the delete and the create.
        Dim Start_Pfad As String = Application.StartupPath
        If Not ist_Folder_vorhanden(Start_Pfad + "\tmp_S_Par") Then
            erstelle_dir(Start_Pfad + "\tmp_S_Par")
        Else
            delete_folder(Start_Pfad + "\tmp_S_Par")
            System.Threading.Thread.Sleep(500)
            erstelle_dir(Start_Pfad + "\tmp_S_Par")
        End If
        Dim Erster_Knoten As My_S_Parameter_Node


        ' These colours are what the filter button paints on matching nodes.
        Knoten_Selektiert_Back_Farbe = Color.FromArgb(51, 153, 255)
        Knoten_Selektiert_Fore_Farbe = Color.White
        STRG_press_S_Parameter = False

        ' Adds a placeholder node tagged "no data". FormClosing treats that tag as "nothing to
        ' save".
        If TreeView_S_parameter.Nodes.Count = 0 Then

            Erster_Knoten = New My_S_Parameter_Node
            Erster_Knoten.SelectedImageIndex = 0
            Erster_Knoten.ImageIndex = 0
            Erster_Knoten.Name = "start_Node"
            Erster_Knoten.Text = "no data"
            Erster_Knoten.Tag = "no data"
            TreeView_S_parameter.Nodes.Add(Erster_Knoten)

        End If
        PictureBox_S_Parameter_Legende.Cursor = Cursors.SizeAll
        PictureBox_S_Parameter_Legende.BackColor = Color.White
        PictureBox_S_Parameter_Legende.BorderStyle = BorderStyle.FixedSingle

        PictureBox_S_Parameter_Marker.Cursor = Cursors.SizeAll
        PictureBox_S_Parameter_Marker.BackColor = Color.White
        PictureBox_S_Parameter_Marker.BorderStyle = BorderStyle.FixedSingle



        ' The crosshair arrays get one slot each, zeroed, so later code can index element 0 before
        ' any data exists. The second array has two entries along its first dimension.
        ReDim pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0)
        ReDim pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0)
        pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(0, 0, 0) = 0.0#
        pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(1, 0, 0) = 0.0#
        pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0) = New System.Drawing.Point

        ' Places the form borderless at the top-left with manual positioning, so Windows does not
        ' move it.
        Me.StartPosition = FormStartPosition.Manual
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Left = 0
        Me.Top = 0

        open_File_ToolStripButton1.Image = Hauptfenster.Basic_ImageList.Images(0)
        open_File_ToolStripButton1.ToolTipText = "öffne S-Parameter Daten"

        ' Reads the stored settings. The axis text boxes below are filled from the values present
        ' after this call.
        Lade_ini_File_S_parameter()

        Me.KeyPreview = True
        Me.DoubleBuffered = True
        Dim Hintergrund_Farbe As Color
        Hintergrund_Farbe = Color.White
        SplitContainer1.BackColor = Hintergrund_Farbe
        ' The tree gets a quarter of the width and the plots the rest. The second split starts at
        ' half height.
        SplitContainer1.SplitterDistance = SplitContainer1.Width * 0.25
        SplitContainer2.BackColor = Hintergrund_Farbe
        SplitContainer2.SplitterDistance = SplitContainer2.Height * 0.5
        SplitContainer3.BackColor = Hintergrund_Farbe
        TreeView_S_parameter.Dock = DockStyle.Fill
        ' Removes the placeholder added above. The check further down adds it again, so the tree
        ' is never left empty.
        TreeView_S_parameter.Nodes.Clear()
        Panel3.Dock = DockStyle.Fill
        PictureBox_Mag_S_Parameter.BackColor = Hintergrund_Farbe
        PictureBox_Phase_S_Parameter.BackColor = Hintergrund_Farbe
        Panel3.BackColor = Hintergrund_Farbe
        Panel_for_PictureBoxen.BackColor = Hintergrund_Farbe
        Panel_for_Settings.BackColor = Hintergrund_Farbe

        Panel4.Dock = DockStyle.Fill
        Panel4.Height = 100


        ' Lays out the message area before Nachrichten_Fenster_Config. That method reads Panel4
        ' and Nachrichten_Panel sizes for the left panel.
        S_Param_Protokol_Fenster_Anordnen()

        PictureBox_S_Parameter_Legende.Left = (Panel_for_Settings.Left) - 200
        PictureBox_S_Parameter_Legende.Top = 20
        PictureBox_S_Parameter_Legende.Visible = False

        PictureBox_S_Parameter_Marker.Left = (Panel_for_Settings.Left) - 200
        PictureBox_S_Parameter_Marker.Top = 200
        PictureBox_S_Parameter_Marker.Visible = False


        TextBox_Frequenz_Min_S_Parameter.Text = x_Achse_Start_Wert_S_Parameter
        TextBox_Frequenz_Max_S_Parameter.Text = x_Achse_Ende_Wert_S_Parameter
        TextBox_Mag_Min_S_Parameter.Text = y_Achse_Start_Wert_Mag_S_Parameter
        TextBox_Mag_Max_S_Parameter.Text = y_Achse_Ende_Wert_Mag_S_Parameter
        TextBox_Phase_Min_S_Parameter.Text = y_Achse_Start_Wert_Phase_S_Parameter
        TextBox_Phase_Max_S_Parameter.Text = y_Achse_Ende_Wert_Phase_S_Parameter

        ''''''''  TreeView  '''''''



        TreeView_S_parameter.ImageList = S_Parameter_ImageList

        Knoten_Eigenschaften_Panel.Dock = DockStyle.Fill
        RLC_Model_Eigenschaften_Panel.Dock = DockStyle.Fill


        If TreeView_S_parameter.Nodes.Count = 0 Then


            Erster_Knoten = New My_S_Parameter_Node
            Erster_Knoten.SelectedImageIndex = 0
            Erster_Knoten.ImageIndex = 0
            Erster_Knoten.Name = "start_Node"
            Erster_Knoten.Text = "no data"
            Erster_Knoten.Tag = "no data"
            TreeView_S_parameter.Nodes.Add(Erster_Knoten)

        End If

        lbl_Fortschritt_S_Parameter.Top = 50
        lbl_Fortschritt_S_Parameter.Left = 10
        lbl_Fortschritt_S_Parameter.Height = 20
        lbl_Fortschritt_S_Parameter.Width = 500
        ProgressBar_S_Parameter.Top = lbl_Fortschritt_S_Parameter.Top + 25
        ProgressBar_S_Parameter.Left = 20
        ProgressBar_S_Parameter.Height = 10
        ProgressBar_S_Parameter.Width = 75

        lbl_Fortschritt_S_Parameter.Visible = False
        ProgressBar_S_Parameter.Visible = False

        Nachrichten_Fenster_Config()

        S_parameter_Fenster_Anordnen()

        ' All property panels are docked to fill the same space and start hidden.
        S_Parameter_Filter_Show_Panel.Dock = DockStyle.Fill

        RLC_VektorFit_Settings_Panel.Dock = DockStyle.Fill
        Knoten_Eigenschaften_Panel.Dock = DockStyle.Fill
        AC_Model_Eigenschaften_Panel.Dock = DockStyle.Fill
        Impedance_Model_Eigenschaften_Panel.Dock = DockStyle.Fill
        RLC_Model_Eigenschaften_Panel.Dock = DockStyle.Fill
        Filter_Data_Panel.Dock = DockStyle.Fill


        S_Parameter_Filter_Show_Panel.Visible = False
        RLC_VektorFit_Settings_Panel.Visible = False
        Knoten_Eigenschaften_Panel.Visible = False
        AC_Model_Eigenschaften_Panel.Visible = False
        Impedance_Model_Eigenschaften_Panel.Visible = False
        RLC_Model_Eigenschaften_Panel.Visible = False
        Filter_Data_Panel.Visible = False


    End Sub

    ''' <summary>
    ''' Sets up the message list as a two-column details view with status icons. Each call adds two
    ''' more columns. The message column width is 450 - 40 - 8 = 402.
    ''' </summary>
    Public Sub Nachrichten_Fenster_Config()
        Dim Icon_Width_Meldung As Integer = 40
        Nachrichten_ListView_S_Par.View = View.Details
        Nachrichten_ListView_S_Par.Width = 450
        Nachrichten_ListView_S_Par.Columns.Add("status", Icon_Width_Meldung, HorizontalAlignment.Center)
        Nachrichten_ListView_S_Par.Columns.Add("message", Nachrichten_ListView_S_Par.Width - Icon_Width_Meldung - 8, HorizontalAlignment.Left)

        Nachrichten_ListView_S_Par.AllowColumnReorder = False
        Nachrichten_ListView_S_Par.Columns(0).DisplayIndex = 0

        Nachrichten_ListView_S_Par.SmallImageList = Hauptfenster.ImageList_Nachrichten
        Nachrichten_ListView_S_Par.Scrollable = True


        Nachrichten_Panel_links.BorderStyle = BorderStyle.FixedSingle

        Nachrichten_Panel_links.Left = 0
        Nachrichten_Panel_links.Top = Nachrichten_Panel.Top

        Nachrichten_Panel_links.Height = Nachrichten_Panel.Height
        Nachrichten_Panel_links.Width = Panel4.Width - Nachrichten_Panel.Width - 5

    End Sub

    ''' <summary>
    ''' Places the settings panel at the right of Panel3 and splits the remaining width into two
    ''' stacked plots, magnitude above phase. Example: Panel3 width 1000 gives settings Left 1000 -
    ''' 250 - 40 = 710, and the picture panel is 710 wide.
    ''' </summary>
    Public Sub S_parameter_Fenster_Anordnen()


        Panel_for_Settings.Width = 250

        Panel_for_Settings.Left = Panel3.Width - Panel_for_Settings.Width - 40
        Panel_for_Settings.Top = (Panel3.Top) - (ToolStrip3.Height)


        Panel_for_PictureBoxen.Left = Panel3.Left
        Panel_for_PictureBoxen.Top = (Panel3.Top) - (ToolStrip3.Height)
        Panel_for_PictureBoxen.Height = Panel3.Height
        Panel_for_PictureBoxen.Width = Panel_for_Settings.Left

        ' Each plot takes half the panel height minus 1. A height of 600 gives two 299 px boxes,
        ' with the phase box starting at y 299.
        PictureBox_Mag_S_Parameter.Left = Panel_for_PictureBoxen.Left
        PictureBox_Mag_S_Parameter.Top = Panel_for_PictureBoxen.Top
        PictureBox_Mag_S_Parameter.Width = Panel_for_PictureBoxen.Width
        PictureBox_Mag_S_Parameter.Height = (Panel_for_PictureBoxen.Height / 2) - 1
        PictureBox_Phase_S_Parameter.Left = Panel_for_PictureBoxen.Left
        PictureBox_Phase_S_Parameter.Top = (Panel_for_PictureBoxen.Height / 2) - 1
        PictureBox_Phase_S_Parameter.Width = Panel_for_PictureBoxen.Width
        PictureBox_Phase_S_Parameter.Height = (Panel_for_PictureBoxen.Height / 2) - 1

        ' The frequency group is centred vertically 50 px above the middle. The magnitude group
        ' sits directly above it and the phase group directly below, with no gap.
        GroupBox_S_par_Frequenz.Left = 50
        GroupBox_S_par_Frequenz.Top = (Panel_for_Settings.Height / 2) - (GroupBox_S_par_Frequenz.Height / 2) - (50)

        GroupBox_S_par_Mag.Left = 50
        GroupBox_S_par_Mag.Top = GroupBox_S_par_Frequenz.Top - GroupBox_S_par_Frequenz.Height - 0

        GroupBox_S_par_Phase.Left = 50
        GroupBox_S_par_Phase.Top = GroupBox_S_par_Frequenz.Top + GroupBox_S_par_Frequenz.Height + 0



    End Sub


    Private Sub Panel3_Resize(sender As System.Object, e As System.EventArgs) Handles Panel3.Resize

    End Sub

    ''' <summary>
    ''' Skipped once FormClosing has set the flag, so no layout or drawing runs while the form is
    ''' being torn down.
    ''' </summary>
    Private Sub Panel3_SizeChanged(sender As Object, e As EventArgs) Handles Panel3.SizeChanged
        If Form_S_Parameter_wird_geschlossen Then Exit Sub

        ' Suspends layout so the many position changes in S_parameter_Fenster_Anordnen are applied
        ' together before the redraw.
        Panel3.SuspendLayout()
        S_parameter_Fenster_Anordnen()

        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)

        Panel3.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Re-runs the message area layout so the left panel keeps filling Panel4 beside the
    ''' fixed-width message panel.
    ''' </summary>
    Private Sub Panel4_Resize(sender As System.Object, e As System.EventArgs) Handles Panel4.Resize
        S_Param_Protokol_Fenster_Anordnen()
    End Sub

    '''''' ExtraMenüs TreeNode-Rechts-Klick  ''''''
    Private Sub ShowDataPointsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowDataPointsToolStripMenuItem.Click

        ' The menu caption itself holds the on/off state: each click flips it between the two
        ' texts, then the plot is redrawn.
        If ShowDataPointsToolStripMenuItem.Text = "data points on" Then
            ShowDataPointsToolStripMenuItem.Text = "data points off"
        Else
            ShowDataPointsToolStripMenuItem.Text = "data points on"
        End If

        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)

    End Sub

    ''' <summary>
    ''' KeyPreview is set in Load, so the form receives this key even when a child control has
    ''' focus. Space rescales both axes.
    ''' </summary>
    Private Sub Container_S_Parameter_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp


        If e.KeyCode = Keys.Space Then
            S_Par_Autoscale("xy")
        End If

    End Sub

    ''' <summary>
    ''' Sets the closing flag first so resize events raised during shutdown stop redrawing.
    ''' </summary>
    Private Sub Container_S_Parameter_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form_S_Parameter_wird_geschlossen = True

        If TreeView_S_parameter.Nodes.Count = 0 Then Exit Sub

        Dim Knoten_ist_leer As Boolean = False
        ' Scans only the top-level nodes. If any of them still has the "no data" placeholder tag,
        ' the ini file is not written.
        For Each Node_temp As TreeNode In TreeView_S_parameter.Nodes
            If Node_temp.Tag = "no data" Then
                Knoten_ist_leer = True
                Exit For
            End If
        Next
        If Knoten_ist_leer Then
            ' Cancel stays False, so the close always goes ahead; only the save is skipped.
            e.Cancel = False
        End If
        If Not Knoten_ist_leer Then
            Speicher_S_Parameter_InI_File()
        End If
    End Sub

    ''' <summary>
    ''' Records where the drag starts: the box position in its parent and the mouse position in
    ''' screen coordinates. These fields are shared with the legend drag.
    ''' </summary>
    Private Sub PictureBox_S_Parameter_Marker_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_S_Parameter_Marker.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = PictureBox_S_Parameter_Marker.Location
            nDragPos = PictureBox_S_Parameter_Marker.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_S_Parameter_Marker_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_S_Parameter_Marker.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim nEndPos As System.Drawing.Point
            nEndPos = PictureBox_S_Parameter_Marker.PointToScreen(New Point(e.X, e.Y))
            ' Moves the box by the mouse's screen offset since mouse down. Screen coordinates are
            ' used because the box moves under the cursor. Example: start (100,50), press at
            ' screen (400,300), move to (420,310) gives location (120,60).
            PictureBox_S_Parameter_Marker.Location = New Point(nStartPos.X + nEndPos.X - nDragPos.X, nStartPos.Y + nEndPos.Y - nDragPos.Y)
        End If
    End Sub

    ''' <summary>
    ''' Same drag start as the marker box, reusing nStartPos and nDragPos, so only one box can be
    ''' dragged at a time.
    ''' </summary>
    Private Sub PictureBox_S_Parameter_Legende_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_S_Parameter_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = PictureBox_S_Parameter_Legende.Location
            nDragPos = PictureBox_S_Parameter_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_S_Parameter_Legende_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_S_Parameter_Legende.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim nEndPos As System.Drawing.Point
            nEndPos = PictureBox_S_Parameter_Legende.PointToScreen(New Point(e.X, e.Y))
            ' Applies the same screen-offset move as the marker box.
            PictureBox_S_Parameter_Legende.Location = New Point(nStartPos.X + nEndPos.X - nDragPos.X, nStartPos.Y + nEndPos.Y - nDragPos.Y)
        End If
    End Sub


End Class
