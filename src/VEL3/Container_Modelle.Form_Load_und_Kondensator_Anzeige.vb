' Sets up the model window when it loads and drives the capacitor view. Load fills the model tree
' with eight root nodes, reads the ini and settings files, and docks the capacitor, inductance,
' diode, controller, motor, MOSFET and IGBT panels to fill their parents, leaving them hidden with
' the start panel on show. Darstellen_der_kondensator_Fenster shows the capacitor panel, sizes its
' controls from the panel size and redraws through Darstellung_der_kondensatordaten. The line
' colour, thickness and style handlers, the limit text boxes and the data point toggle use that
' same redraw for the capacitor, while for the inductance panel they go through
' zeige_Daten_mit_neuer_Farbe_Strich_Style. The clipboard copy renders the same drawing into a
' hidden picture box and then combines it with the legend bitmap.
#Region "Imports"

Imports System.Math
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D


#End Region ' Imports

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "Container_Modelle_Delegate"

    ''' <summary>
    ''' Runs once when the form loads. Each panel is given its dock, colour and visibility here, so
    ''' the later handlers only have to toggle Visible to switch views.
    ''' </summary>
    Private Sub Container_Modelle_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Manual start position is needed so that the Left and Top values below are used; the
        ' window is borderless and sits at the top-left corner, 0,0.
        Me.StartPosition = FormStartPosition.Manual
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Left = 0
        Me.Top = 0

        Knoten_Selektiert_Back_Farbe = Color.FromArgb(51, 153, 255)
        Knoten_Selektiert_Fore_Farbe = Color.White


        ' Moves this text box to x = 2000, beyond the usual width of the form, so it exists
        ' without being seen.
        TextBox_focus.Left = 2000

        '------------------------------------ Start Panel sichtbar und vorne dran machen ----------------------------
        Start_Panel.Visible = True
        Start_Panel.Dock = DockStyle.Fill
        Start_Panel.BackColor = Color.White
        ' The IBIS status label and progress bar are placed exactly over the general ones and
        ' hidden, so either pair can be shown in the same place.
        Label_IBIS_Modelle_Status.Location = Label_Modelle_Status.Location
        ProgressBar_IBIS_Modelle_Status.Location = ProgressBar_Modelle_Status.Location
        Label_IBIS_Modelle_Status.Visible = False
        ProgressBar_IBIS_Modelle_Status.Visible = False
        Panel_IBIS_Pin_Info.Top = 20
        Panel_IBIS_Pin_Info.Left = 45
        Panel_IBIS_Kurven.Top = 20
        Panel_IBIS_Kurven.Left = 45

        '--------- Treeview löschen , alle Nodes und die dazugehörende Subs -----------------------
        TreeView_Modelle_parameter.Nodes.Clear()

        '------------------- Nodes mit Kurven einfügen  -------------------------------------------------
        Dim Kurven_Daten_Typ() As String = New String(7) {}
        ' The array index becomes the node's Tag and name suffix, e.g. "Capacitor" becomes node
        ' Hauptknoten_0 with Tag 0. The text is also stored in Modelle_Daten_Typ, which the
        ' testbench handler searches with InStr for "Capacitor".
        Kurven_Daten_Typ(0) = "Capacitor"
        Kurven_Daten_Typ(1) = "Inductor / Ferrit Core"
        Kurven_Daten_Typ(2) = "Diode"
        Kurven_Daten_Typ(3) = "Transistor MosFet"
        Kurven_Daten_Typ(4) = "Transistor IGBT"
        Kurven_Daten_Typ(5) = "Controller"
        Kurven_Daten_Typ(6) = "Electric Motor"
        Kurven_Daten_Typ(7) = "IBIS"

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~Baustellen Panel bringen ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        Inductor_current_saturation_Baustelle_Panel.Visible = True
        Inductor_current_saturation_Baustelle_Panel.BringToFront()
        Inductor_current_saturation_Baustelle_Panel.Dock = DockStyle.Fill

        Inductor_combine_Model__Baustelle_Panel.Visible = True
        Inductor_combine_Model__Baustelle_Panel.BringToFront()
        Inductor_combine_Model__Baustelle_Panel.Dock = DockStyle.Fill

        Modelle_TransistorBipolar_Baustelle_Panel.Visible = True
        Modelle_TransistorBipolar_Baustelle_Panel.BringToFront()
        Modelle_TransistorBipolar_Baustelle_Panel.Dock = DockStyle.Fill

        Modelle_Dioden_Baustelle_Panel.Visible = False
        Modelle_TransistorIGBT_Baustelle_Panel.Visible = False
        Modelle_TransistorMOSFET_Baustelle_Panel.Visible = False

        Modelle_E_Motor_Baustelle_Panel.Visible = True
        Modelle_E_Motor_Baustelle_Panel.BringToFront()
        Modelle_E_Motor_Baustelle_Panel.Dock = DockStyle.Fill


        ' UBound is 7, so the loop adds eight root nodes, all using image index 0 for both the
        ' normal and the selected state.
        For i = 0 To UBound(Kurven_Daten_Typ)
            Dim Kurven_knoten As New My_Modelle_Node
            Kurven_knoten.Text = Kurven_Daten_Typ(i)
            Kurven_knoten.Name = "Hauptknoten_" & i.ToString
            Kurven_knoten.Tag = i
            Kurven_knoten.Modelle_Daten_Typ = Kurven_Daten_Typ(i)
            Kurven_knoten.SelectedImageIndex = 0
            Kurven_knoten.ImageIndex = 0
            TreeView_Modelle_parameter.Nodes.Add(Kurven_knoten)

        Next


        ' The ini file and the settings file are read only after the eight root nodes are in the
        ' tree.
        Call Lade_ini_File_Modelle()
        Call Lade_Settings_File_Modelle()


        '------------------------------------ Start Panel sichtbar und vorne dran machen ----------------------------
        Start_Panel.Visible = True
        Start_Panel.Dock = DockStyle.Fill
        Start_Panel.BackColor = Color.White

        Modell_Knoten_Eigenschaften_Panel.Visible = False
        Modell_Knoten_Eigenschaften_Panel.Dock = DockStyle.Fill

        ' Splitter positions in pixels, measured from the left or top edge of each split
        ' container.
        SplitContainer1.SplitterDistance = 220
        SplitContainer2.SplitterDistance = 300
        SplitContainer3.SplitterDistance = 550

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ Kondensator ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '------------------ Legenede vom Kondensator ------------------------
        PictureBox_Modelle_Legende_Kondensator.Cursor = Cursors.SizeAll
        PictureBox_Modelle_Legende_Kondensator.BackColor = Color.White
        PictureBox_Modelle_Legende_Kondensator.BorderStyle = BorderStyle.FixedSingle
        PictureBox_Modelle_Legende_Kondensator.Visible = False


        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        Modelle_Kondensator_Panel.BackColor = Color.White
        ' This call sets the capacitor panel visible, lays it out and draws it, so its controls
        ' get sizes before the panel is hidden again on the next lines.
        Darstellen_der_kondensator_Fenster()

        Modelle_Kondensator_Panel.Dock = DockStyle.Fill
        Modelle_Kondensator_Panel.Visible = False
        Modelle_Kondensator_Panel.BringToFront()
        Modelle_Kondensator_Panel.Refresh()


        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ Kurven ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        TabControl_Kondensator_Kurven.Dock = DockStyle.Fill
        TabControl_Kondensator_Kurven.Visible = True
        TabControl_Kondensator_Kurven.BringToFront()
        TabControl_Kondensator_Kurven.Refresh()



        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ Induktivitaet ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        Modelle_Induktivitaet_Panel.Visible = False

        PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Cursor = Cursors.SizeAll
        PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.BackColor = Color.White
        PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.BorderStyle = BorderStyle.FixedSingle
        PictureBox_Modelle_Legende_Induktivitaet_L_von_Strom.Visible = False

        Modelle_Induktivitaet_Panel.BackColor = Color.White
        Modelle_Induktivitaet_Panel.Dock = DockStyle.Fill
        Modelle_Induktivitaet_Panel.Visible = False
        Modelle_Induktivitaet_Panel.BringToFront()
        Modelle_Induktivitaet_Panel.Refresh()

        ' Panel auf dem die TabControls sich befinden
        Inductor_Panel.Dock = DockStyle.Fill

        ' The inductance tab control is docked before Darstellen_der_Induktivitaet_Fenster runs,
        ' so that routine works on controls that already fill their panel.
        TabControl_Induktivitaet_Kurven.Dock = DockStyle.Fill
        TabControl_Induktivitaet_Kurven.Visible = True
        TabControl_Induktivitaet_Kurven.BringToFront()
        TabControl_Induktivitaet_Kurven.Refresh()

        Call Darstellen_der_Induktivitaet_Fenster()

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ Dioden ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Modelle_Dioden_Panel.Dock = DockStyle.Fill
        Modelle_Dioden_Panel.BackColor = Color.White
        Modelle_Dioden_Panel.Visible = False
        Modelle_Dioden_Panel.BringToFront()
        Modelle_Dioden_Panel.Refresh()
        TabControl_Dioden_Kurven.Dock = DockStyle.Fill
        TabControl_Dioden_Kurven.Visible = True
        TabControl_Dioden_Kurven.BringToFront()
        TabControl_Dioden_Kurven.Refresh()


        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ Controller ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Modelle_Controller_Panel.Dock = DockStyle.Fill
        Modelle_Controller_Panel.BackColor = Color.White
        Modelle_Controller_Panel.Visible = False
        Modelle_Controller_Panel.BringToFront()
        Modelle_Controller_Panel.Refresh()

        ' In the controller section, the bipolar transistor tab control gets the same fill, show
        ' and raise treatment as the other curve tab controls.
        TabControl_TransistorBipolar_Kurven.Dock = DockStyle.Fill
        TabControl_TransistorBipolar_Kurven.Visible = True
        TabControl_TransistorBipolar_Kurven.BringToFront()
        TabControl_TransistorBipolar_Kurven.Refresh()


        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ E-Motor ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Modelle_E_Motor_Panel.Dock = DockStyle.Fill
        Modelle_E_Motor_Panel.BackColor = Color.White
        Modelle_E_Motor_Panel.Visible = False
        Modelle_E_Motor_Panel.BringToFront()
        Modelle_E_Motor_Panel.Refresh()
        TabControl_E_Motor_Kurven.Dock = DockStyle.Fill
        TabControl_E_Motor_Kurven.Visible = True
        TabControl_E_Motor_Kurven.BringToFront()
        TabControl_E_Motor_Kurven.Refresh()

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' ################################################ Modelle_TransistorMOSFET_Panel ##############################################################
        Modelle_TransistorMOSFET_Panel.Dock = DockStyle.Fill
        Modelle_TransistorMOSFET_Panel.BackColor = Color.White
        Modelle_TransistorMOSFET_Panel.Visible = False
        Modelle_TransistorMOSFET_Panel.BringToFront()
        Modelle_TransistorMOSFET_Panel.Refresh()
        TabControl_TransistorMOSFET_Kurven.Dock = DockStyle.Fill
        TabControl_TransistorMOSFET_Kurven.Visible = True
        TabControl_TransistorMOSFET_Kurven.BringToFront()
        TabControl_TransistorMOSFET_Kurven.Refresh()

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        ' ################################################ Modelle_TransistorIGBT_Panel ##############################################################
        Modelle_TransistorIGBT_Panel.Dock = DockStyle.Fill
        Modelle_TransistorIGBT_Panel.BackColor = Color.White
        Modelle_TransistorIGBT_Panel.Visible = False
        Modelle_TransistorIGBT_Panel.BringToFront()
        Modelle_TransistorIGBT_Panel.Refresh()
        TabControl_TransistorIGBT_Kurven.Dock = DockStyle.Fill
        TabControl_TransistorIGBT_Kurven.Visible = True
        TabControl_TransistorIGBT_Kurven.BringToFront()
        TabControl_TransistorIGBT_Kurven.Refresh()




        ' Picks the first spice model type; the combo box must hold at least one item, or setting
        ' index 0 throws.
        ComboBox_IBIS_2_spice_ModelArt.SelectedIndex = 0
        ToolTip_IBIS.SetToolTip(Modell_IBIS2Spice_Start_Btn, "calc spice model")

        ' Cleared only at the very end, after every panel, the tree and both files have been set
        ' up.
        Modelle_Form_Load = False
        ' The message list view is set up last. The testbench handler reports errors into
        ' Nachrichten_ListView_Modelle through Meine_Nachricht_Modelle.
        Call Konfig_Modelle_Nachrichten_ListView()
    End Sub


    ''' <summary>
    ''' Relayouts only while the panel is visible. Darstellen_der_kondensator_Fenster sets Visible
    ''' to True, so calling it while the panel is hidden would bring the panel into view.
    ''' </summary>
    Private Sub Modelle_Kondensator_Panel_Resize(sender As Object, e As EventArgs) Handles Modelle_Kondensator_Panel.Resize

        If Modelle_Kondensator_Panel.Visible Then
            Call Darstellen_der_kondensator_Fenster()
        End If


    End Sub
    ''' <summary>
    ''' Shows the capacitor panel and its tab control, fits the controls to the current panel size,
    ''' then redraws the curves into the main picture box.
    ''' </summary>
    Public Sub Darstellen_der_kondensator_Fenster()

        Modelle_Kondensator_Panel.Dock = DockStyle.Fill
        Modelle_Kondensator_Panel.Visible = True
        Modelle_Kondensator_Panel.BringToFront()
        Modelle_Kondensator_Panel.Refresh()

        TabControl_Kondensator_Kurven.Dock = DockStyle.Fill
        TabControl_Kondensator_Kurven.Visible = True
        TabControl_Kondensator_Kurven.BringToFront()
        TabControl_Kondensator_Kurven.Refresh()

        ' Right-aligns the group box 40 px from the panel edge, and the picture box fills the
        ' space up to it. Example: panel 1000 wide, group box 200, picture box Left 10 gives group
        ' box Left 760 and picture width 1000 - 10 - 200 - 40 = 750, ending exactly at 760.
        Modelle_Kondensator_GroupBox1.Left = Modelle_Kondensator_Panel.Width - Modelle_Kondensator_GroupBox1.Width - 40
        Modelle_Kondensator_PictureBox1.Width = Modelle_Kondensator_Panel.Width - Modelle_Kondensator_PictureBox1.Left - Modelle_Kondensator_GroupBox1.Width - 40
        ' The picture box is 75 px shorter than the panel, e.g. a 600 px panel gives a height of
        ' 525.
        Modelle_Kondensator_PictureBox1.Height = Modelle_Kondensator_Panel.Height - 75
        Modelle_Kondensator_TextBox8.Width = Modelle_Kondensator_Panel.Width - 40
        ' Puts the button's right edge at the text box width: with the text box 960 wide and the
        ' button 75 wide, Left becomes 885.
        Modelle_Kondensator_Button3.Left = Modelle_Kondensator_TextBox8.Width - Modelle_Kondensator_Button3.Width
        Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)

    End Sub

    ''' <summary>
    ''' If the message window is already shown, it is only raised and kept on top; otherwise the x,y
    ''' data panel is made to fill it, the title is set, and the window is shown and activated.
    ''' </summary>
    Private Sub Modelle_Kondensator_XY_Daten_Button1_Click(sender As Object, e As EventArgs)

        If Modelle_Melde_Fenster.Visible Then
            Modelle_Melde_Fenster.BringToFront()
            Modelle_Melde_Fenster.TopMost = True
            Modelle_Melde_Fenster.TopLevel = True
        Else
            Modelle_Melde_Fenster.Modelle_Kondensator_XY_Daten_Panel.Visible = True
            Modelle_Melde_Fenster.Modelle_Kondensator_XY_Daten_Panel.Dock = DockStyle.Fill
            Modelle_Melde_Fenster.Text = " x,y data"
            Modelle_Melde_Fenster.Visible = True
            Modelle_Melde_Fenster.Activate()
        End If

    End Sub


#End Region ' Container_Modelle_Delegate


#Region "Kondensator"

    ''' <summary>
    ''' Wraps the node in a two-element array whose second slot is Nothing and picks the display
    ''' routine from the node's Tag. Tags "Mue_Strich_Mue_Strich_Strich", or tags that contain
    ''' "PreView_FrequencyPoints" anywhere, go to the core data view; "Impedanz_aus_Mue" and
    ''' "Impedance_Model" go to the impedance view. Any other tag draws nothing.
    ''' </summary>
    Private Sub zeige_Daten_mit_neuer_Farbe_Strich_Style(ByRef node_color_Strich_Style As My_Modelle_Node)
        Dim node() As My_Modelle_Node = New My_Modelle_Node(1) {}
        node(0) = node_color_Strich_Style
        node(1) = Nothing

        If node(0).Tag = "Mue_Strich_Mue_Strich_Strich" Then
            Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(node)
        End If
        If node(0).Tag = "Impedanz_aus_Mue" Then
            Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(node, "")
        End If

        ' InStr returns the 1-based position of the text, or 0 when it is absent, so >= 1 means
        ' the tag contains it somewhere.
        If InStr(node(0).Tag, "PreView_FrequencyPoints") >= 1 Then
            Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(node)
        End If
        If node(0).Tag = "Impedance_Model" Then
            Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(node, "")
        End If


    End Sub

    ''' <summary>
    ''' The capacitor and inductance checks are independent Ifs, so each visible panel opens its own
    ''' colour dialog.
    ''' </summary>
    Private Sub Panel_Linien_Farbe_MouseClick(sender As Object, e As MouseEventArgs) Handles Panel_Linien_Farbe.MouseClick

        Dim Meine_IBIS_Node_Name =
            aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Name
        If Modelle_Kondensator_Panel.Visible = True Then
            ColorDialog1.FullOpen = True
            Dim diagResult As DialogResult = ColorDialog1.ShowDialog
            If diagResult = Windows.Forms.DialogResult.OK Then
                ' ToWin32 packs the colour as a Windows COLORREF with red in the lowest byte, e.g.
                ' pure red becomes 255. That integer is both shown in the label and stored on the
                ' node.
                Label_Farbe_der_Linie.Text = CStr(ColorTranslator.ToWin32(ColorDialog1.Color))
                Panel_Linien_Farbe.BackColor = ColorDialog1.Color
                aktueller_Node_Kondensator.Modelle_data_Node_Strich_Farbe = ColorTranslator.ToWin32(ColorDialog1.Color)
                aktueller_Node_Kondensator.Modelle_data_Node_Strich_Farbe = ColorTranslator.ToWin32(ColorDialog1.Color)

            End If
            ' The redraw runs whether the dialog was confirmed or cancelled.
            Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
        End If

        '--------------------------------------- Induktivitaet -------------------------------
        If Modelle_Induktivitaet_Panel.Visible = True Then
            ColorDialog1.FullOpen = True
            Dim diagResult As DialogResult = ColorDialog1.ShowDialog
            If diagResult = Windows.Forms.DialogResult.OK Then
                Panel_Linien_Farbe.BackColor = ColorDialog1.Color
                ' For inductance the colour goes on the node last clicked in the tree, not on the
                ' current capacitor node, and the redraw is chosen by that node's Tag.
                aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Farbe = ColorTranslator.ToWin32(ColorDialog1.Color)
                zeige_Daten_mit_neuer_Farbe_Strich_Style(aktueller_Node_nach_Maus_click_auf_TreeView)

            End If
        End If

    End Sub
    ''' <summary>
    ''' Acts only while the node properties panel is visible. The zero-based list index is stored as
    ''' the thickness, e.g. the third entry stores 2.
    ''' </summary>
    Private Sub CbBox_Linien_Staerke_SelectedValueChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke.SelectedValueChanged
        If Modell_Knoten_Eigenschaften_Panel.Visible = True Then
            If Modelle_Kondensator_Panel.Visible = True Then

                aktueller_Node_Kondensator.Modelle_data_Node_Strich_Dicke = CbBox_Linien_Staerke.SelectedIndex
                Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If

            If Modelle_Induktivitaet_Panel.Visible = True Then
                aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Dicke = CbBox_Linien_Staerke.SelectedIndex
                zeige_Daten_mit_neuer_Farbe_Strich_Style(aktueller_Node_nach_Maus_click_auf_TreeView)
            End If

        End If
    End Sub

    ''' <summary>
    ''' For the capacitor, the style index is stored only when the properties panel is visible and a
    ''' capacitor node is set; otherwise the handler leaves before the inductance check. When it
    ''' succeeds, it falls through to the inductance check as well.
    ''' </summary>
    Private Sub CbBox_Linien_Art_SelectedValueChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art.SelectedValueChanged
        If Modelle_Kondensator_Panel.Visible = True Then
            If Modell_Knoten_Eigenschaften_Panel.Visible = True Then
                If IsNothing(aktueller_Node_Kondensator) = False Then
                    aktueller_Node_Kondensator.Modelle_data_Node_Strich_Art = CbBox_Linien_Art.SelectedIndex
                    Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If


        If Modelle_Induktivitaet_Panel.Visible = True Then
            aktueller_Node_nach_Maus_click_auf_TreeView.Modelle_data_Node_Strich_Art = CbBox_Linien_Art.SelectedIndex
            zeige_Daten_mit_neuer_Farbe_Strich_Style(aktueller_Node_nach_Maus_click_auf_TreeView)
        End If

    End Sub
    Private Sub CbBox_Linien_Staerke_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Staerke.SelectedIndexChanged

    End Sub

    Private Sub CbBox_Linien_Art_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbBox_Linien_Art.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The caller name and Welche_Meldung_fuer_Modelle are set before ShowDialog, because the call
    ''' blocks until the message window closes and that window needs to know which request opened
    ''' it.
    ''' </summary>
    Private Sub Modelle_Kondensator_Settings_ToolStripButton2_Click(sender As Object, e As EventArgs) Handles Modelle_Kondensator_Settings_ToolStripButton2.Click
        Modelle_Melde_Fenster.Modelle_wer_ruft_mich_auf_Label.Text = "Kondensator_Clipboard"
        Welche_Meldung_fuer_Modelle = "Kondensator_Clipboard"
        Modelle_Melde_Fenster.Text = "clipboard settings"
        Modelle_Melde_Fenster.ShowDialog()
    End Sub

    ''' <summary>
    ''' Loading the capacitor data is done by open_Daten_File_Kondensator_Modell; this handler only
    ''' starts it.
    ''' </summary>
    Private Sub Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2_Click(sender As Object, e As EventArgs) Handles Modelle_Kondensator_Lade_XY_Daten_ToolStripButton2.Click
        Call open_Daten_File_Kondensator_Modell()
    End Sub

    Private Sub Modelle_Kondensator_from_Clipboard_ToolStripButton3_Click(sender As Object, e As EventArgs) Handles Modelle_Kondensator_from_Clipboard_ToolStripButton3.Click
        open_Daten_clipboard_Kondensator_Modell()
    End Sub

    ''' <summary>
    ''' Opens the testbench panel only for a valid selection: the current capacitor node's type must
    ''' contain "Capacitor", the node must be at tree Level 2 (two below a root), and its Text must
    ''' be exactly "orginal Daten".
    ''' </summary>
    Private Sub LTSpiceTestbenchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LTSpiceTestbenchToolStripMenuItem.Click

        Dim nachricht_start_solver_from_Modell As String
        nachricht_start_solver_from_Modell = ""

        If InStr(aktueller_Node_Kondensator.Modelle_Daten_Typ, "Capacitor") <> 0 Then
            If aktueller_Node_Kondensator.Level = 2 Then
                If aktueller_Node_Kondensator.Text = "orginal Daten" Then
                    nachricht_start_solver_from_Modell = ""
                Else
                    nachricht_start_solver_from_Modell = "please, select orinial data for capacitor !"
                End If
            Else
                nachricht_start_solver_from_Modell = "no data for capacitor select !"
            End If
        Else
            nachricht_start_solver_from_Modell = "no data for capacitor select !"
        End If

        ' Any failed check adds an error entry with symbol 5 to the message list and stops before
        ' the panel is touched.
        If nachricht_start_solver_from_Modell <> "" Then
            Nachricht_short_text_Modelle = "error, please select data for solver"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If


        Dim Has_negative_Values As Boolean = False
        ' The fit option is disabled and unchecked first, and is enabled again below only for data
        ' that passes the sign check.
        Kondensator_Fit_CheckBox1.Enabled = False
        Kondensator_Fit_CheckBox1.Checked = False

        If InStr(aktueller_Node_Kondensator.Modelle_Daten_Typ, "Capacitor") <> 0 Then

            ' Scans the x values for a negative entry; the first one found ends the scan and keeps
            ' fitting disabled.
            For i = 0 To UBound(aktueller_Node_Kondensator.Modelle_x_data_Node) - 1
                If aktueller_Node_Kondensator.Modelle_x_data_Node(i) < 0 Then
                    Has_negative_Values = True
                    Exit For

                End If
            Next

            If Has_negative_Values Then
                Kondensator_Fit_CheckBox1.Enabled = False
            Else
                Kondensator_Fit_CheckBox1.Enabled = True
            End If

        End If


        Kondensator_Panel.Dock = DockStyle.Fill
        Kondensator_Panel.Visible = True
    End Sub

    ''' <summary>
    ''' Renders the capacitor plot at the size chosen in the clipboard settings and puts it on the
    ''' clipboard, with the legend either placed by the user or centred under the plot.
    ''' </summary>
    Private Sub CopyToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        ' Settings are read again first, so the size text boxes in the message window hold the
        ' stored clipboard size.
        Call Lade_Settings_File_Modelle()


        ' The text is converted to an integer on assignment, so the boxes must hold whole numbers
        ' or the assignment throws.
        Modelle_Kondensator_copy_to_clipborad_PictureBox1.Height = Modelle_Melde_Fenster.clipboard_size_y_TextBox_Modell.Text
        Modelle_Kondensator_copy_to_clipborad_PictureBox1.Width = Modelle_Melde_Fenster.clipboard_size_x_TextBox_Modell.Text
        Modelle_Kondensator_copy_to_clipborad_PictureBox1.BackColor = Color.Aqua
        Modelle_Kondensator_copy_to_clipborad_PictureBox1.Visible = False

        Me.Cursor = Cursors.WaitCursor

        Modelle__TextBox_Status.AppendText("erstelle Grafik start  ........" & vbNewLine)
        Call Darstellung_der_kondensatordaten(Modelle_Kondensator_copy_to_clipborad_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)

        ' The legend image is the test for usable data: if the drawing produced none, the copy
        ' stops and the cursor is reset.
        If IsNothing(PictureBox_Modelle_Legende_Kondensator.Image) Then
            Modelle__TextBox_Status.AppendText("no copy, no data" & vbNewLine)
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            If Modelle_Melde_Fenster.Modell_clipboard_benutzer_RadioButton.Checked Then

                '-------------------------------Grafik mit legende-----------------------------------------
                Dim Quell_Legende As Bitmap
                Quell_Legende = CType(PictureBox_Modelle_Legende_Kondensator.Image, Bitmap)

                Dim Ziel_Gesamt_Grafik As Bitmap
                Ziel_Gesamt_Grafik = CType(Modelle_Kondensator_copy_to_clipborad_PictureBox1.Image, Bitmap)
                Dim g As Graphics = Graphics.FromImage(Ziel_Gesamt_Grafik)
                Dim Delta_x, Delta_y As Integer
                ' Scales the legend position from the preview panel to the real image. Example:
                ' image 1200 wide, preview panel 300 wide gives Dx = 4, so a preview offset of 50
                ' becomes Delta_x = 200.
                Dim Dx As Double = Modelle_Kondensator_copy_to_clipborad_PictureBox1.Width / Modelle_Melde_Fenster.Modell_clipboard_dummy_Panel.Width
                Dim Dy As Double = Modelle_Kondensator_copy_to_clipborad_PictureBox1.Height / Modelle_Melde_Fenster.Modell_clipboard_dummy_Panel.Height

                Delta_x = Modelle_Melde_Fenster.Modell_clipboard_dummy_PictureBox.Left * Dx
                Delta_y = Modelle_Melde_Fenster.Modell_clipboard_dummy_PictureBox.Top * Dy
                ' The legend is drawn onto the plot bitmap itself at its on-screen size, without
                ' scaling.
                g.DrawImage(Quell_Legende, Delta_x, Delta_y, PictureBox_Modelle_Legende_Kondensator.Width, PictureBox_Modelle_Legende_Kondensator.Height)
                g.Dispose()

                Clipboard.Clear()
                Clipboard.SetImage(Ziel_Gesamt_Grafik)

                '-------------------------------------Grafik ohne Legende-------------------------------------------------------
            Else
                '------Legende weiss and Grafik einfügen
                Dim LegendeSize As New Size(Modelle_Kondensator_copy_to_clipborad_PictureBox1.Width, Modelle_Kondensator_copy_to_clipborad_PictureBox1.Height + PictureBox_Modelle_Legende_Kondensator.Height)
                Dim GrafikPlusLegende As New Bitmap(LegendeSize.Width, LegendeSize.Height)
                Dim PaintPlusLegende As Graphics = Graphics.FromImage(GrafikPlusLegende)

                Dim Delta_x_legende As Integer
                ' Centres the legend under the plot, e.g. (1200 / 2) - (300 / 2) = 450.
                Delta_x_legende = Modelle_Kondensator_copy_to_clipborad_PictureBox1.Width / 2 - PictureBox_Modelle_Legende_Kondensator.Width / 2


                Dim pbox As New PictureBox
                pbox.Visible = False
                pbox.Width = LegendeSize.Width
                pbox.Height = LegendeSize.Height
                pbox.BackColor = Color.White
                Dim imgPerm As Bitmap = Nothing
                ' A white bitmap the size of the whole output is built through a hidden picture
                ' box and drawn first as the background.
                imgPerm = New Bitmap(pbox.Width, pbox.Height) 'erzeugt eine Grafik so gross wie pbox
                imgPerm.MakeTransparent(Color.White)
                Dim grafObjPerm As Graphics = Graphics.FromImage(imgPerm)
                Dim BrushWeiss As Brush = Brushes.White
                grafObjPerm.FillRectangle(BrushWeiss, 0, 0, pbox.Width, pbox.Height)
                Dim grafObjTemp As Graphics = Graphics.FromImage(imgPerm)
                grafObjTemp.DrawImage(imgPerm, 0, 0)  ' Die temporäre Grafik auf die permanente Zeichnen
                pbox.Image = Nothing
                pbox.Image = imgPerm
                pbox.SizeMode = PictureBoxSizeMode.CenterImage

                PaintPlusLegende.DrawImage(pbox.Image, 0, 0)
                ' The plot goes at offset 10,10 and the legend starts at the plot height, directly
                ' under it.
                PaintPlusLegende.DrawImage(Modelle_Kondensator_copy_to_clipborad_PictureBox1.Image, 10, 10)
                PaintPlusLegende.DrawImage(PictureBox_Modelle_Legende_Kondensator.Image, Delta_x_legende, Modelle_Kondensator_copy_to_clipborad_PictureBox1.Height)

                Clipboard.Clear()
                Clipboard.SetImage(GrafikPlusLegende)
                ' The graphics objects, the helper picture box and the background bitmap are
                ' released after SetImage.
                PaintPlusLegende.Dispose()
                grafObjTemp.Dispose()
                grafObjPerm.Dispose()
                pbox.Image = Nothing
                pbox.Dispose()
                imgPerm.Dispose()
            End If

        End If

        Modelle_Kondensator_copy_to_clipborad_PictureBox1.Visible = False

        Modelle__TextBox_Status.AppendText("copy to clipboard, end !!!!!!!" & vbNewLine)
        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' The menu text itself holds the toggle state and flips between "data points on" and "data
    ''' points off" before the redraw.
    ''' </summary>
    Private Sub ShowDataPointsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowDataPointsToolStripMenuItem.Click
        If ShowDataPointsToolStripMenuItem.Text = "data points on" Then
            ShowDataPointsToolStripMenuItem.Text = "data points off"

        Else
            ShowDataPointsToolStripMenuItem.Text = "data points on"
        End If
        Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
    End Sub

    ''' <summary>
    ''' Only Enter acts: the entry is normalised with wandle_text_mit_n_p_f_in_ENG and written back,
    ''' and the plot is redrawn only if the result is numeric. A non-numeric result stays in the box
    ''' with no redraw.
    ''' </summary>
    Private Sub Modelle_Kondensator_C_max_TextBox9_KeyUp(sender As Object, e As KeyEventArgs) Handles Modelle_Kondensator_C_max_TextBox9.KeyUp
        If e.KeyCode = Keys.Enter Then
            Modelle_Kondensator_C_max_TextBox9.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(Modelle_Kondensator_C_max_TextBox9.Text)
            If IsNumeric(Modelle_Kondensator_C_max_TextBox9.Text) Then
                Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same Enter handling as the maximum box, here for the lower capacitance limit.
    ''' </summary>
    Private Sub Modelle_Kondensator_C_min_TextBox10_KeyUp(sender As Object, e As KeyEventArgs) Handles Modelle_Kondensator_C_min_TextBox10.KeyUp
        If e.KeyCode = Keys.Enter Then
            Modelle_Kondensator_C_min_TextBox10.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(Modelle_Kondensator_C_min_TextBox10.Text)
            If IsNumeric(Modelle_Kondensator_C_min_TextBox10.Text) Then
                Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Same Enter handling, applied to the upper voltage limit.
    ''' </summary>
    Private Sub Modelle_Kondensator_U_max_TextBox4_KeyUp(sender As Object, e As KeyEventArgs) Handles Modelle_Kondensator_U_max_TextBox4.KeyUp
        If e.KeyCode = Keys.Enter Then
            Modelle_Kondensator_U_max_TextBox4.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(Modelle_Kondensator_U_max_TextBox4.Text)
            If IsNumeric(Modelle_Kondensator_U_max_TextBox4.Text) Then
                Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same Enter handling, applied to the lower voltage limit.
    ''' </summary>
    Private Sub Modelle_Kondensator_U_min_TextBox5_KeyUp(sender As Object, e As KeyEventArgs) Handles Modelle_Kondensator_U_min_TextBox5.KeyUp
        If e.KeyCode = Keys.Enter Then
            Modelle_Kondensator_U_min_TextBox5.Text = Module_Allgemein.wandle_text_mit_n_p_f_in_ENG(Modelle_Kondensator_U_min_TextBox5.Text)
            If IsNumeric(Modelle_Kondensator_U_min_TextBox5.Text) Then
                Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
            End If

        End If
    End Sub

#End Region ' Kondensator

End Class
