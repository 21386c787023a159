' Reads an IBIS text file into a tree view and builds a small SPICE diode model, alongside a few
' event handlers of the models form. Lese_IBIS_Daten reads every line at once, then makes several
' full passes over the same line array. The passes fill header and component keyword tables,
' collect the [Pin] table and gather each [Model] block. Their results hang under fixed child
' nodes of top-level tree node 7, and the status label and progress bar are refreshed by hand
' between steps. The diode handler derives the saturation current from one forward operating
' point. It writes a .cir model and a matching .asy symbol through the same results text box.
Imports System.Math
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    '##################################################################
    'globale Variable

#Region "IBIS Import"

    ''' <summary>
    ''' Runs entirely on the UI thread. Its passes must stay in order, because the pin pass needs
    ''' the package R/L/C values found by the component pass, and pins and models are added under
    ''' child nodes the first part creates.
    ''' </summary>
    Sub Lese_IBIS_Daten(ByVal spath As String)
        Dim File_Zeilen() As String
        ' Swaps the general status controls for the IBIS-specific ones while the import runs, and
        ' hides them again at the end.
        Label_Modelle_Status.Visible = False
        ProgressBar_Modelle_Status.Visible = False
        Label_IBIS_Modelle_Status.Visible = True
        ProgressBar_IBIS_Modelle_Status.Visible = True

        ' Refresh is needed because no messages are pumped during the import, so the label would
        ' otherwise not repaint until the method returns.
        Label_IBIS_Modelle_Status.Text = "file read : " & nur_FileName(spath) & "  wait ....."
        Label_IBIS_Modelle_Status.Refresh()
        ' Any read failure shows a message and returns before the tree is touched, so an earlier
        ' import stays visible.
        Try
            File_Zeilen = System.IO.File.ReadAllLines(spath)
        Catch ex As Exception
            Dim icon_style = MessageBoxIcon.Error
            MessageBox.Show("Datei konnte nicht geöffnet werden", "error", MessageBoxButtons.OK, icon_style)
            Exit Sub
        End Try

        Label_IBIS_Modelle_Status.Text = "file read, end .."
        Label_IBIS_Modelle_Status.Refresh()
        ' Holds the "end" text on screen for half a second, blocking the UI meanwhile.
        Thread.Sleep(500)

        ProgressBar_IBIS_Modelle_Status.Minimum = 0
        ProgressBar_IBIS_Modelle_Status.Maximum = UBound(File_Zeilen)

        ' Only one IBIS file is shown at a time: earlier imports under node 7 are removed first.
        TreeView_Modelle_parameter.Nodes(7).Nodes.Clear()
        ' Right after the clear the count is 0, so Aktuell_index is 0 and the new file node always
        ' lands at index 0 under node 7.
        Dim Aktuell_index As Integer = TreeView_Modelle_parameter.Nodes(7).GetNodeCount(0)
        ' Level-1 node for the file, named after the file without extension, with Main, Component
        ' and Model children at indexes 0, 1 and 2.
        Dim neuer_Haupt_Modelle_Knoten As New My_Modelle_Node
        neuer_Haupt_Modelle_Knoten.Text = nur_FileName_ohne_Extension(spath)
        neuer_Haupt_Modelle_Knoten.Name = "Hauptknoten_7_x" & Aktuell_index
        neuer_Haupt_Modelle_Knoten.Tag = Aktuell_index
        neuer_Haupt_Modelle_Knoten.Modelle_Daten_Typ = "IBIS_Model"
        neuer_Haupt_Modelle_Knoten.SelectedImageIndex = 0
        neuer_Haupt_Modelle_Knoten.ImageIndex = 0
        neuer_Haupt_Modelle_Knoten.Modelle_Info_Ebene = 1
        TreeView_Modelle_parameter.Nodes(7).Nodes.Add(neuer_Haupt_Modelle_Knoten)
        Dim neuer_UNter_Modelle_Knoten As New My_Modelle_Node()
        neuer_UNter_Modelle_Knoten.Text = "Main"
        neuer_UNter_Modelle_Knoten.Name = "Main_Unterknoten_7_x_x" & Aktuell_index
        neuer_UNter_Modelle_Knoten.Tag = Aktuell_index
        neuer_UNter_Modelle_Knoten.Modelle_Daten_Typ = "IBIS_Model"
        neuer_UNter_Modelle_Knoten.SelectedImageIndex = 0
        neuer_UNter_Modelle_Knoten.ImageIndex = 0
        neuer_UNter_Modelle_Knoten.Modelle_Info_Ebene = 2
        ' The order of these three Add calls fixes the indexes used later: pins go under Nodes(1)
        ' and models under Nodes(2).
        TreeView_Modelle_parameter.Nodes(7).Nodes(Aktuell_index).Nodes.Add(neuer_UNter_Modelle_Knoten)
        Dim neuer_UNter_Modelle_Knoten_1 As New My_Modelle_Node()
        neuer_UNter_Modelle_Knoten_1.Text = "Component"
        neuer_UNter_Modelle_Knoten_1.Name = "Component_Unterknoten_7_x_x" & Aktuell_index
        neuer_UNter_Modelle_Knoten_1.Tag = Aktuell_index
        neuer_UNter_Modelle_Knoten_1.Modelle_Daten_Typ = "IBIS_Model"
        neuer_UNter_Modelle_Knoten_1.SelectedImageIndex = 0
        neuer_UNter_Modelle_Knoten_1.ImageIndex = 0
        neuer_UNter_Modelle_Knoten_1.Modelle_Info_Ebene = 2
        TreeView_Modelle_parameter.Nodes(7).Nodes(Aktuell_index).Nodes.Add(neuer_UNter_Modelle_Knoten_1)
        Dim neuer_UNter_Modelle_Knoten_2 As New My_Modelle_Node()
        neuer_UNter_Modelle_Knoten_2.Text = "Model"
        neuer_UNter_Modelle_Knoten_2.Name = "Model_Unterknoten_7_x_x" & Aktuell_index
        neuer_UNter_Modelle_Knoten_2.Tag = Aktuell_index
        neuer_UNter_Modelle_Knoten_2.Modelle_Daten_Typ = "IBIS_Model"
        neuer_UNter_Modelle_Knoten_2.SelectedImageIndex = 0
        neuer_UNter_Modelle_Knoten_2.ImageIndex = 0
        neuer_UNter_Modelle_Knoten_2.Modelle_Info_Ebene = 2
        TreeView_Modelle_parameter.Nodes(7).Nodes(Aktuell_index).Nodes.Add(neuer_UNter_Modelle_Knoten_2)
        TreeView_Modelle_parameter.Nodes(7).Expand()

        Dim My_Modelle_Kontainer As New My_Modelle_Node()
        '########################################
        'File INFO lesen

        ReDim FILE_HEADER_INFORMATION(9, 1)
        ' Column 0 holds the keyword to look for and column 1 receives the first matching file
        ' line. A keyword with no match leaves column 1 as Nothing.
        FILE_HEADER_INFORMATION(0, 0) = "[IBIS Ver]"
        FILE_HEADER_INFORMATION(1, 0) = "[Comment Char]"
        FILE_HEADER_INFORMATION(2, 0) = "[File Name]"
        FILE_HEADER_INFORMATION(3, 0) = "[File Rev]"
        FILE_HEADER_INFORMATION(4, 0) = "[Date]"
        FILE_HEADER_INFORMATION(5, 0) = "[Source]"
        FILE_HEADER_INFORMATION(6, 0) = "[Notes]"
        FILE_HEADER_INFORMATION(7, 0) = "[Disclaimer]"
        FILE_HEADER_INFORMATION(8, 0) = "[Copyright]"
        FILE_HEADER_INFORMATION(9, 0) = "[Component]"

        Label_IBIS_Modelle_Status.Text = "read : HEADER INFORMATION"
        Label_IBIS_Modelle_Status.Refresh()
        ProgressBar_IBIS_Modelle_Status.Minimum = 0
        ProgressBar_IBIS_Modelle_Status.Maximum = UBound(File_Zeilen)
        ' For each header keyword the whole file is scanned from the top, and only the first line
        ' containing the keyword is kept.
        For index_1 = 0 To UBound(FILE_HEADER_INFORMATION)
            ProgressBar_IBIS_Modelle_Status.Value = index_1
            For index_2 = 0 To UBound(File_Zeilen)
                ProgressBar_IBIS_Modelle_Status.Value = index_2
                ' IsMatch looks anywhere in the line and the leading whitespace is optional, so in
                ' effect this is a case-insensitive "contains" test on the escaped bracket
                ' keyword.
                If Regex.IsMatch(File_Zeilen(index_2), "\s?" + Regex.Escape(FILE_HEADER_INFORMATION(index_1, 0)), RegexOptions.IgnoreCase) Then
                    FILE_HEADER_INFORMATION(index_1, 1) = File_Zeilen(index_2)
                    Exit For
                End If
            Next
        Next

        'File Component_description lesen
        ReDim COMPONENT_DESCRIPTION(14, 1)
        ' Same scheme as the header table: keyword in column 0, first matching full line in column
        ' 1. Entries 3 to 5 are later split to supply package default values for the pins.
        COMPONENT_DESCRIPTION(0, 0) = "[Manufacturer]"
        COMPONENT_DESCRIPTION(1, 0) = "[Package]"
        COMPONENT_DESCRIPTION(2, 0) = "[Pin]"
        COMPONENT_DESCRIPTION(3, 0) = "R_pkg"
        COMPONENT_DESCRIPTION(4, 0) = "L_pkg"
        COMPONENT_DESCRIPTION(5, 0) = "C_pkg"
        COMPONENT_DESCRIPTION(6, 0) = "[End Alternate Package Models]"
        COMPONENT_DESCRIPTION(7, 0) = "[Package Model]"
        COMPONENT_DESCRIPTION(8, 0) = "[End Alternate Package Models]"
        COMPONENT_DESCRIPTION(9, 0) = "[Alternate Package Models]"
        COMPONENT_DESCRIPTION(10, 0) = "[Pin Mapping]"
        COMPONENT_DESCRIPTION(11, 0) = "[Diff Pin]"
        COMPONENT_DESCRIPTION(12, 0) = "[Series Pin Mapping]"
        COMPONENT_DESCRIPTION(13, 0) = "[Series Switch Groups]"
        COMPONENT_DESCRIPTION(14, 0) = "[Model Selector]"

        Label_IBIS_Modelle_Status.Text = "read : COMPONENT DESCRIPTION"
        Label_IBIS_Modelle_Status.Refresh()
        ' Search text shown in the status label drops the brackets, e.g. "[Pin Mapping]" shows as
        ' "Pin Mapping", but the match itself still uses the bracketed keyword.
        For index_1 = 0 To UBound(COMPONENT_DESCRIPTION)
            Dim Such_String As String = Replace(COMPONENT_DESCRIPTION(index_1, 0), "[", "")
            Such_String = Replace(Such_String, "]", "")
            Label_IBIS_Modelle_Status.Text = "search for: " & Such_String
            Label_IBIS_Modelle_Status.Refresh()
            For index_2 = 0 To UBound(File_Zeilen)
                ProgressBar_IBIS_Modelle_Status.Value = index_2
                ' Case-insensitive substring test: InStr returns the 1-based position, and any
                ' nonzero value counts as True.
                If InStr(File_Zeilen(index_2).ToLower(), COMPONENT_DESCRIPTION(index_1, 0).ToLower()) Then
                    COMPONENT_DESCRIPTION(index_1, 1) = File_Zeilen(index_2)
                    Exit For
                End If
            Next
        Next

        'Pin lesen
        Dim zeilen_pin_description As Integer = 0
        ' ende_pin_suche ends the outer scan once the [Pin] block has been read. PIN_DESCRIPTION
        ' always keeps one empty slot at its end while it grows.
        Dim ende_pin_suche As Boolean = False
        Dim PIN_DESCRIPTION(0) As String

        Label_IBIS_Modelle_Status.Text = "read : PIN"
        Label_IBIS_Modelle_Status.Refresh()
        For index2 = 0 To UBound(File_Zeilen)
            ProgressBar_IBIS_Modelle_Status.Value = index2
            ProgressBar_IBIS_Modelle_Status.Refresh()
            ' The keyword must start at column 1 of the line, so an indented or commented-out
            ' "[Pin]" is not taken as the table start.
            If InStr(File_Zeilen(index2).ToLower(), "[Pin]".ToLower()) = 1 Then
                PIN_DESCRIPTION_HEADER = File_Zeilen(index2)
                Do
                    ' Stops at the last file line, so a [Pin] table at the end of the file does
                    ' not run past the array.
                    If index2 + zeilen_pin_description + 1 > UBound(File_Zeilen) Then
                        ende_pin_suche = True
                        Exit Do
                    End If
                    zeilen_pin_description = zeilen_pin_description + 1
                    ' Lines containing "|" anywhere count as comments and are skipped, so a pin
                    ' line with a trailing comment is dropped as well. Blank lines are skipped too.
                    If InStr(File_Zeilen(index2 + zeilen_pin_description), "|") = 0 And File_Zeilen(index2 + zeilen_pin_description).Trim() <> "" Then
                        ' A line starting with "[" is the next keyword section and closes the pin
                        ' table without being stored.
                        If InStr(File_Zeilen(index2 + zeilen_pin_description), "[") = 1 Then
                            ende_pin_suche = True
                            Exit Do
                        End If
                        ' Writes into the spare last slot and then grows by one, so after the loop
                        ' the array has one unused trailing entry.
                        PIN_DESCRIPTION(UBound(PIN_DESCRIPTION)) = File_Zeilen(index2 + zeilen_pin_description)
                        ReDim Preserve PIN_DESCRIPTION(UBound(PIN_DESCRIPTION) + 1)
                    End If
                Loop Until InStr(File_Zeilen(index2 + zeilen_pin_description), "[") <> 0
            End If
            If ende_pin_suche = True Then Exit For
        Next
        ' Drops that trailing empty slot. With no pins found the array stays at one element
        ' holding Nothing.
        If UBound(PIN_DESCRIPTION) >= 1 Then
            ReDim Preserve PIN_DESCRIPTION(UBound(PIN_DESCRIPTION) - 1)
        End If

        ' An empty pin table aborts the import after the file, Main, Component and Model nodes
        ' were already added.
        If IsNothing(PIN_DESCRIPTION(0)) Then
            Dim icon_style = MessageBoxIcon.Error
            MessageBox.Show("Es wurden keine Pin's gefunden", "Error", MessageBoxButtons.OK, icon_style)
            TreeView_Modelle_parameter.Nodes(7).Expand()
            Exit Sub
        End If

        Dim Seperator() As String = {" ", vbTab}

        Dim pin_eintrag() As String

        Dim R_eintrag() As String
        Dim L_eintrag() As String
        Dim C_eintrag() As String
        ' Requires R_pkg, L_pkg and C_pkg lines with at least one value each. For example, "R_pkg
        ' 0.2  0.1  0.3" splits into four tokens, and token 1, "0.2", is the value used as the
        ' default.
        R_eintrag = COMPONENT_DESCRIPTION(3, 1).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)
        L_eintrag = COMPONENT_DESCRIPTION(4, 1).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)
        C_eintrag = COMPONENT_DESCRIPTION(5, 1).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)
        ' One level-3 node per pin line, split on spaces and tabs with empty tokens removed.
        For index = 0 To UBound(PIN_DESCRIPTION)
            pin_eintrag = PIN_DESCRIPTION(index).Split(Seperator, StringSplitOptions.RemoveEmptyEntries)
            'neu
            Dim Modelle_Kontainer_neu As New My_Modelle_Node
            Modelle_Kontainer_neu.Text = pin_eintrag(0)
            ' Node text is the pin number plus the signal name when there is a second token, e.g.
            ' "1   VDD".
            If UBound(pin_eintrag) >= 1 Then Modelle_Kontainer_neu.Text = pin_eintrag(0) & "   " & pin_eintrag(1)
            ' Six tokens means the line carries its own R, L and C columns, and any "NA" among
            ' them falls back to the package value. For example, "5 DQ0 IO_MODEL NA 2.1nH 0.6pF"
            ' becomes the coefficients {"0.2", "2.1nH", "0.6pF"} when R_pkg's value is 0.2.
            If UBound(pin_eintrag) = 5 Then
                If pin_eintrag(3).ToString.ToLower = "NA".ToLower Then pin_eintrag(3) = R_eintrag(1).ToString
                If pin_eintrag(4).ToString.ToLower = "NA".ToLower Then pin_eintrag(4) = L_eintrag(1).ToString
                If pin_eintrag(5).ToString.ToLower = "NA".ToLower Then pin_eintrag(5) = C_eintrag(1).ToString
                Modelle_Kontainer_neu.Modelle_Fitting_Koeffizienten = {pin_eintrag(3).ToString, pin_eintrag(4).ToString, pin_eintrag(5).ToString}
            Else
                ' Lines without exactly six tokens take all three package values.
                Modelle_Kontainer_neu.Modelle_Fitting_Koeffizienten = {R_eintrag(1).ToString, L_eintrag(1).ToString, C_eintrag(1).ToString}
            End If
            Modelle_Kontainer_neu.Name = "Pin_Unterknoten_7_x_x_x" & Aktuell_index
            Modelle_Kontainer_neu.Tag = Aktuell_index
            Modelle_Kontainer_neu.Modelle_Daten_Typ = "IBIS_Model"
            ' Keeps the split tokens and the raw line for later use by whatever reads these nodes.
            Modelle_Kontainer_neu.Modelle_Orginal_Daten = pin_eintrag
            Modelle_Kontainer_neu.Modelle_Fitting_Typ = PIN_DESCRIPTION(index)
            Modelle_Kontainer_neu.SelectedImageIndex = 0
            Modelle_Kontainer_neu.ImageIndex = 0
            Modelle_Kontainer_neu.Modelle_Info_Ebene = 3
            ' Added under the Component child (index 1) of the file node.
            TreeView_Modelle_parameter.Nodes(7).Nodes(Aktuell_index).Nodes(1).Nodes.Add(Modelle_Kontainer_neu)

        Next

        'Model lesen
        Dim Model_Zaehler As Integer = 0
        Dim model_Name As String
        Label_IBIS_Modelle_Status.Text = "read : Model start ......"
        Label_IBIS_Modelle_Status.Refresh()
        For index2 = 0 To UBound(File_Zeilen)
            ProgressBar_IBIS_Modelle_Status.Value = index2
            ProgressBar_IBIS_Modelle_Status.Refresh()
            ' Each line starting with "[Model]" (case-insensitive) opens a block holding that
            ' keyword line's text and all following lines.
            If InStr(File_Zeilen(index2).ToLower(), "[Model]".ToLower()) = 1 Then
                model_Name = File_Zeilen(index2)
                Model_Zaehler = Model_Zaehler + 1
                zeilen_pin_description = 0
                ' Block lines are collected with the same grow-by-one scheme, so the stored array
                ' ends with one empty entry that is not trimmed.
                Dim Model_Typ_Kontainer(0) As String
                Do
                    ' Lines are taken until the end of the file, or until the next line starts
                    ' with [Model] or [End], whichever comes first.
                    If index2 + zeilen_pin_description + 1 > UBound(File_Zeilen) Then Exit Do
                    ' The next [Model] or [End] line closes the block and is not part of it.
                    If Regex.IsMatch(File_Zeilen(index2 + zeilen_pin_description + 1), "^\[(Model|End)\]", RegexOptions.IgnoreCase) Then Exit Do
                    zeilen_pin_description = zeilen_pin_description + 1
                    Model_Typ_Kontainer(UBound(Model_Typ_Kontainer)) = File_Zeilen(index2 + zeilen_pin_description)
                    ReDim Preserve Model_Typ_Kontainer(UBound(Model_Typ_Kontainer) + 1)

                Loop

                Dim neues_Model_Knoten As New My_Modelle_Node
                neues_Model_Knoten.Text = model_Name
                neues_Model_Knoten.Name = "Model_Unterknoten_7_x_x_x" & Aktuell_index
                ' Tag holds the 1-based model count here, not the file index used by the other
                ' nodes.
                neues_Model_Knoten.Tag = Model_Zaehler
                neues_Model_Knoten.Modelle_Daten_Typ = "IBIS_Model"
                neues_Model_Knoten.Modelle_Orginal_Daten = Model_Typ_Kontainer
                neues_Model_Knoten.SelectedImageIndex = 0
                neues_Model_Knoten.ImageIndex = 0
                neues_Model_Knoten.Modelle_Info_Ebene = 3
                TreeView_Modelle_parameter.Nodes(7).Nodes(Aktuell_index).Nodes(2).Nodes.Add(neues_Model_Knoten)
                ' Skips the lines just consumed. With [Model] at index 100 and 40 block lines,
                ' index2 becomes 140, and Next moves to 141, the closing [Model] or [End] line,
                ' which is then checked for a new block.
                index2 = index2 + zeilen_pin_description

                TreeView_Modelle_parameter.Nodes(7).ExpandAll()
                Label_IBIS_Modelle_Status.Text = "read : " & model_Name & "end"
                Label_IBIS_Modelle_Status.Refresh()
            End If
        Next

        ' Restores the status area once all passes are done. The early exits above return with the
        ' IBIS controls still visible.
        Label_IBIS_Modelle_Status.Visible = False
        ProgressBar_IBIS_Modelle_Status.Visible = False


    End Sub


#End Region
#Region "Kondensator Fitting"

#Region "events"

    ''' <summary>
    ''' Starts the capacitor fitting directly from the button.
    ''' </summary>
    Private Sub Start_Kondensator_Modell_Button_Click(sender As Object, e As EventArgs)
        start_Kondensator_Fitting()
    End Sub
    ''' <summary>
    ''' Welche_Meldung_fuer_Modelle is set first so the shared message window knows which content it
    ''' shows. An already visible window is only brought to the front instead of being resized.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        Welche_Meldung_fuer_Modelle = "Kondensator_Solver_Settings"
        If Modelle_Melde_Fenster.Visible = True Then
            Modelle_Melde_Fenster.BringToFront()
            Modelle_Melde_Fenster.TopMost = True
            Modelle_Melde_Fenster.TopLevel = True
        Else
            Modelle_Melde_Fenster.Width = 330
            Modelle_Melde_Fenster.Height = 280
            Modelle_Melde_Fenster.Modelle_Kondensator_Solver_Panel.Dock = DockStyle.Fill
            Modelle_Melde_Fenster.Modelle_Kondensator_Solver_Panel.BringToFront()
            Modelle_Melde_Fenster.Text = "solver settings for capacitor"
            Modelle_Melde_Fenster.Visible = True
            Modelle_Melde_Fenster.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Only the right button opens the context menu, placed at the click position relative to the
    ''' picture box.
    ''' </summary>
    Private Sub Modelle_Kondensator_PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles Modelle_Kondensator_PictureBox1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Container_Modelle_rechts_click_picture_Box_ContextMenuStrip.Show(Modelle_Kondensator_PictureBox1, e.X, e.Y)
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs)

    End Sub
#End Region
    Sub Modelle_Protokol_Fenster_Anordnen()

    End Sub
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
    End Sub

    Private Sub SplitContainer3_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer3.SplitterMoved
    End Sub
#End Region
    ''' <summary>
    ''' Any item on this tool strip clears the message list.
    ''' </summary>
    Private Sub Nachrichten_ToolStrip_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Nachrichten_ToolStrip.ItemClicked
        Nachrichten_ListView_Modelle.Items.Clear()
    End Sub
#Region "help"
    ''' <summary>
    ''' Opens the inductor section of the models help page. Art selects the help kind passed to
    ''' ZeigeHelpTopic.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles induktor_ToolStripButton_help.Click
        Dim Art As Int16 = 1
        Dim adress As String = "Modelle_Seite/Modelle_Start.html#Inductor"
        ZeigeHelpTopic(Art, adress)
    End Sub
#End Region
#Region "Meldungen Anzeigen"
    ''' <summary>
    ''' Shows one message as several list rows of at most 70 characters each.
    ''' </summary>
    Sub Meine_Nachricht_Modelle(ByVal my_ListView As System.Windows.Forms.ListView, ByVal Wichtigkeit As Integer, ByVal Nachricht As String, ByVal Gesamte_Nachricht As String)
        Dim Temp_list As List(Of String) = SplitInParts(Nachricht, 70).ToList() '70 ist der max aufteilungswert
        For index_1 = 0 To Temp_list.Count - 1
            Dim Nachricht_ListView1 As New ListViewItem()
            ' Only the first row carries the severity icon given by Wichtigkeit. Continuation rows
            ' use image 0, so a long message reads as one entry.
            If index_1 = 0 Then
                Nachricht_ListView1.ImageIndex = Wichtigkeit
            Else
                Nachricht_ListView1.ImageIndex = 0
            End If

            ' The item's own text stays empty, so the message part goes into the second column
            ' through SubItems.
            Nachricht_ListView1.SubItems.Add(Temp_list(index_1))
            my_ListView.Items.Add(Nachricht_ListView1)
        Next
        ' Scrolls so the newest row is visible.
        my_ListView.EnsureVisible(my_ListView.Items.Count - 1)
    End Sub

#End Region
    ''' <summary>
    ''' Builds a SPICE diode model from the text box values and saves it as a .cir file plus a .asy
    ''' symbol. Text boxes holding non-numeric input are reset to a default value shown to the user.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs)
        Dim DI_IS, DI_VT, DI_N, DI_TT, DI_VF, DI_IF, DI_CJO, DI_M, DI_VJ, DI_EG, DI_XTI, DI_BV, DI_IBV, DI_RS As Double
        Dim Kondensator_Name As String
        'Grundtyp eingabe
        Dim ELEMENTART_Grundtyp_eingabe As String = ComboBox7.Text
        ' Sets the band gap EG and its temperature exponent XTI from the chosen diode type. Any
        ' other text leaves both at 0.
        Select Case ELEMENTART_Grundtyp_eingabe
            Case "schottky"
                DI_EG = 0.69
                DI_XTI = 2
            Case "silicon"
                DI_EG = 1.11
                DI_XTI = 3
            Case "germanium"
                DI_EG = 0.67
                DI_XTI = 3
        End Select

        If IsNumeric(TextBox62.Text) Then
            DI_VT = CDbl(TextBox62.Text)
        Else
            MessageBox.Show("set Vt : to 26mV", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox62.Text = "0.026"
        End If

        If IsNumeric(TextBox63.Text) Then
            DI_N = CDbl(TextBox63.Text)
        Else
            MessageBox.Show("set N : to 2", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox63.Text = "2"
        End If


        If IsNumeric(TextBox64.Text) Then
            DI_VF = CDbl(TextBox64.Text)
        Else
            MessageBox.Show("set VF : to 0.7V", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox64.Text = "0.7"
        End If

        If IsNumeric(TextBox65.Text) Then
            DI_IF = CDbl(TextBox65.Text)
        Else
            MessageBox.Show("set IF : to 1A", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox65.Text = "1"
        End If

        If IsNumeric(TextBox66.Text) Then
            DI_TT = CDbl(TextBox66.Text)
        Else
            TextBox66.Text = "0"
        End If
        If IsNumeric(TextBox67.Text) Then
            DI_CJO = CDbl(TextBox67.Text)
        Else
            MessageBox.Show("set Cjo : to 30e-12", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox67.Text = "30e-12"
        End If

        If IsNumeric(TextBox68.Text) Then
            DI_M = CDbl(TextBox68.Text)
        Else
            TextBox68.Text = "0.5"
        End If
        If IsNumeric(TextBox69.Text) Then
            DI_VJ = CDbl(TextBox69.Text)
        Else
            TextBox69.Text = "1"
        End If

        If IsNumeric(TextBox70.Text) Then
            DI_BV = CDbl(TextBox70.Text)
        Else
            MessageBox.Show("set BV : to 400V", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox70.Text = "10e3"
        End If

        If IsNumeric(TextBox71.Text) Then
            DI_IBV = CDbl(TextBox71.Text)
        Else
            MessageBox.Show("set IBV : to 5µA", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox71.Text = "5e-6"
        End If

        If IsNumeric(TextBox72.Text) Then
            DI_RS = CDbl(TextBox72.Text)
        Else
            MessageBox.Show("set RS : to 25mOhm", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBox72.Text = "25e-3"
        End If

        If TextBox_Dioden_Name.Text = "" Then
            TextBox_Dioden_Name.Text = "My_Diode"
        End If
        Kondensator_Name = TextBox_Dioden_Name.Text
        '###########################################################################

        DI_IS = DI_IF / (Math.E ^ (DI_VF / (DI_N * DI_VT)) - 1)
        ' IS comes from the forward point IF at VF through IS = IF / (e^(VF/(N·VT)) − 1). For VF =
        ' 0.7, N = 2, VT = 0.026 and IF = 1 the exponent is about 13.46, giving IS ≈ 1.4e-6. TT is
        ' the entered value divided by IF, e.g. 100e-9 / 2 = 50e-9.
        Dim Tt_Berechnet As Double = DI_TT / DI_IF
        TextBox_Diode_results.Clear()
        TextBox_Diode_results.AppendText("####VEL33 Dioden Model" + vbNewLine)
        TextBox_Diode_results.AppendText("#####Generate : " + Date.Now + vbNewLine)
        TextBox_Diode_results.AppendText("#####" + vbNewLine)
        TextBox_Diode_results.AppendText(".SUBCKT  " + Kondensator_Name + " 1 2 " + vbNewLine)
        TextBox_Diode_results.AppendText("D 1 2 " + Kondensator_Name + vbNewLine)
        TextBox_Diode_results.AppendText(".ENDS" + vbNewLine)
        TextBox_Diode_results.AppendText("#####" + vbNewLine)
        TextBox_Diode_results.AppendText("#####" + vbNewLine)
        TextBox_Diode_results.AppendText("#####" + vbNewLine)
        ' The .model line opens a parenthesis that the RS line closes. The "+" lines are SPICE
        ' continuation lines.
        TextBox_Diode_results.AppendText(".model " + Kondensator_Name + " D(")
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ IS = " + DI_IS.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ TT = " + Tt_Berechnet.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ Cjo = " + DI_CJO.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ M = " + DI_M.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ Vj = " + DI_VJ.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ EG = " + DI_EG.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ XTI = " + DI_XTI.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ BV = " + DI_BV.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ IBV = " + DI_IBV.ToString)
        TextBox_Diode_results.AppendText(vbNewLine)
        TextBox_Diode_results.AppendText("+ RS = " + DI_RS.ToString + ")")
        TextBox_Diode_results.Refresh()

        '############## speichern
        Dim Result_Save_Pfad_Name As String, Result_Save_Pfad As String
        ' The dialog proposes the diode name as file name. Nothing is written if the user cancels.
        SaveFileDialog_Diode.FileName = TextBox_Dioden_Name.Text
        SaveFileDialog_Diode.Filter = "cir file (*.cir)|*.cir"
        SaveFileDialog_Diode.RestoreDirectory = True
        If SaveFileDialog_Diode.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Result_Save_Pfad_Name = SaveFileDialog_Diode.FileName
            ' The text box contents at this point, the model netlist, are written first, because
            ' the box is reused for the symbol right after.
            speicher_TxTBox_in_Datei(Result_Save_Pfad_Name, TextBox_Diode_results)
            'ASY file creation
            TextBox_Diode_results.Clear()
            TextBox_Diode_results.AppendText("Version 4" + vbNewLine)
            TextBox_Diode_results.AppendText("SymbolType CELL" + vbNewLine)
            TextBox_Diode_results.AppendText("LINE Normal 0 44 32 44" + vbNewLine)
            TextBox_Diode_results.AppendText("LINE Normal 0 20 32 20" + vbNewLine)
            TextBox_Diode_results.AppendText("LINE Normal 32 20 16 44" + vbNewLine)
            TextBox_Diode_results.AppendText("LINE Normal 0 20 16 44" + vbNewLine)
            TextBox_Diode_results.AppendText("LINE Normal 16 0 16 20" + vbNewLine)
            TextBox_Diode_results.AppendText("LINE Normal 16 44 16 64" + vbNewLine)
            TextBox_Diode_results.AppendText("WINDOW 3 88 16 Top 2" + vbNewLine)
            TextBox_Diode_results.AppendText("SYMATTR Value " + Kondensator_Name + vbNewLine)
            TextBox_Diode_results.AppendText("SYMATTR Prefix X" + vbNewLine)
            ' The symbol points to a model file named after the diode name, not after the file
            ' name chosen in the dialog. Pins at (16,0) and (16,64) map to subcircuit nodes 1 and
            ' 2 through SpiceOrder.
            TextBox_Diode_results.AppendText("SYMATTR ModelFile " + Kondensator_Name + ".cir" + vbNewLine)
            TextBox_Diode_results.AppendText("PIN 16 0 NONE 8" + vbNewLine)
            TextBox_Diode_results.AppendText("PINATTR PinName 1" + vbNewLine)
            TextBox_Diode_results.AppendText("PINATTR SpiceOrder 1" + vbNewLine)
            TextBox_Diode_results.AppendText("PIN 16 64 NONE 8" + vbNewLine)
            TextBox_Diode_results.AppendText("PINATTR PinName 2" + vbNewLine)
            TextBox_Diode_results.AppendText("PINATTR SpiceOrder 2" + vbNewLine)

            ' The symbol is saved next to the model under the same base name, e.g. D1.cir gives
            ' D1.asy.
            Result_Save_Pfad = Replace(Result_Save_Pfad_Name, ".cir", ".asy")
            speicher_TxTBox_in_Datei(Result_Save_Pfad, TextBox_Diode_results)


        End If
    End Sub

    ''' <summary>
    ''' Any item on this tool strip opens the transistor/MOSFET section of the models help page.
    ''' </summary>
    Private Sub ToolStrip7_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip7.ItemClicked

        Dim Art As Int16 = 1
        Dim adress As String = "Modelle_Seite/Modelle_Start.html#Transistor_MosFet"
        ZeigeHelpTopic(Art, adress)
    End Sub

End Class
