' Handles the inductor menu commands and display routines of the models form: deleting a node from
' the model tree, exporting one collected model as an LTspice .asy symbol plus a .lib file,
' exporting a node's impedance curve as a Touchstone .z1p file, and refreshing the inductor tab.
' All of them share the form-level aktueller_Node_nach_Maus_click_auf_TreeView as the current
' node. They treat TreeView_Modelle_parameter.Nodes(1) as the root, whose children are main model
' nodes (level 1) holding data nodes (level 2). The exporters gather selected nodes with
' Suche_alle_Selektierten_Knoten_Modelle into an array, then read the node's Info_Text_Node lines
' or its x/y arrays and write the file chosen in SaveFileDialog1. Results and errors are reported
' to the message list through Meine_Nachricht_Modelle.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the clicked node and refreshes the core data view. Deleting a whole model (level 1)
    ''' shows nothing afterwards, while deleting a data node (level 2) highlights and shows its next
    ''' remaining sibling.
    ''' </summary>
    Private Sub Induktor_Delete_Data_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Induktor_Delete_Data_ToolStripMenuItem.Click
        ' Starts with a single empty slot, so passing it unchanged to the display routine means
        ' "no node to show".
        Dim Selektierte_Knoten_zum_Anzeigen(0) As My_Modelle_Node

        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) = False Then

            ' After this branch the current node becomes the root (level 0), so the level-2 check
            ' below cannot also run for the same click.
            If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 1 Then
                aktueller_Node_nach_Maus_click_auf_TreeView.Remove()
                Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(Selektierte_Knoten_zum_Anzeigen)

                Me.TreeView_Modelle_parameter.SelectedNode = Me.TreeView_Modelle_parameter.Nodes(1)
                aktueller_Node_nach_Maus_click_auf_TreeView = Me.TreeView_Modelle_parameter.Nodes(1)
            End If

            If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 2 Then
                Dim Main_node As My_Modelle_Node
                ' The parent must be captured before Remove, because a removed node no longer has
                ' a parent.
                Main_node = aktueller_Node_nach_Maus_click_auf_TreeView.Parent

                aktueller_Node_nach_Maus_click_auf_TreeView.Remove()
                ' If the removed node was the last child, nothing is highlighted and the display
                ' gets the empty array.
                If IsNothing(Main_node.FirstNode) = False Then
                Main_node.FirstNode.BackColor = Knoten_Selektiert_Back_Farbe
                Main_node.FirstNode.ForeColor = Knoten_Selektiert_Fore_Farbe
                aktueller_Node_nach_Maus_click_auf_TreeView = Main_node.FirstNode

                ' Fills the last slot and then grows the array by one, so it always ends with an
                ' empty slot. One shown node gives UBound 1.
                Selektierte_Knoten_zum_Anzeigen(UBound(Selektierte_Knoten_zum_Anzeigen)) = Main_node.FirstNode
                ReDim Preserve Selektierte_Knoten_zum_Anzeigen(UBound(Selektierte_Knoten_zum_Anzeigen) + 1)
                End If
                Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(Selektierte_Knoten_zum_Anzeigen)

                ' Whatever was deleted, the selection and the current node end up on the root
                ' node.
                Me.TreeView_Modelle_parameter.SelectedNode = Me.TreeView_Modelle_parameter.Nodes(1)
                aktueller_Node_nach_Maus_click_auf_TreeView = Me.TreeView_Modelle_parameter.Nodes(1)
            End If


        End If
    End Sub

    ''' <summary>
    ''' Writes an LTspice symbol (.asy) whose pin count follows the model's wire count, and a .lib
    ''' file of the same base name holding the node's Info_Text_Node lines verbatim.
    ''' </summary>
    Private Sub Induktor_Save_SpiceModel_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Induktor_Save_SpiceModel_ToolStripMenuItem.Click
        Dim Selektierte_Knoten_zum_Anzeigen(0) As My_Modelle_Node
        Dim Main_Node As My_Modelle_Node

        For Each Main_Node In Me.TreeView_Modelle_parameter.Nodes(1).Nodes

            Suche_alle_Selektierten_Knoten_Modelle(Main_Node, Selektierte_Knoten_zum_Anzeigen)

        Next

        ' Export proceeds only when slot 0 holds a node and the upper bound is 0 or 1. With the
        ' append-then-grow pattern used in the delete handler, that is exactly one collected node.
        ' Otherwise nothing happens and no message is shown.
        If IsNothing(Selektierte_Knoten_zum_Anzeigen(0)) = False Then
            If UBound(Selektierte_Knoten_zum_Anzeigen) <= 1 Then
                aktueller_Node_nach_Maus_click_auf_TreeView = Selektierte_Knoten_zum_Anzeigen(0)

                If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) = False Then
                    ' Capacitor nodes are not exported as inductor symbols.
                    If aktueller_Node_nach_Maus_click_auf_TreeView.Text = "Capacitor" Then
                        Exit Sub
                    End If
                    SaveFileDialog1.Filter = "LT Spice files (*.asy)|*.asy"
                    SaveFileDialog1.RestoreDirectory = True
                    ' A data node suggests its model's name as the file name, while any other
                    ' level falls back to "my_core".
                    If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 2 Then
                        SaveFileDialog1.FileName = aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Text
                    Else
                        SaveFileDialog1.FileName = "my_core"
                    End If
                    Dim file_Name_asy As String = ""
                    Dim file_Name_lib As String = ""
                    Dim var_Modell_Kern_Wire_Anzahl As Integer = 0
                    Dim var_Modell_Sub_Cir_Name As String = ""

                    ' Scans every info line for the wire count and the subcircuit name; if a key
                    ' occurs more than once, the last line wins. For example "*number of wire: 3"
                    ' leaves 3 and "*Sub Cir Name : L1" leaves "L1". The wire-count key is matched
                    ' case-insensitively, but the name key must match case exactly.
                    For i = 0 To UBound(aktueller_Node_nach_Maus_click_auf_TreeView.Info_Text_Node)
                        If InStr(aktueller_Node_nach_Maus_click_auf_TreeView.Info_Text_Node(i), "*number Of wire: ", CompareMethod.Text) > 0 Then
                            ' The text left after stripping the key is converted implicitly to
                            ' Integer, so the remainder must be a plain number.
                            var_Modell_Kern_Wire_Anzahl = Replace(aktueller_Node_nach_Maus_click_auf_TreeView.Info_Text_Node(i), "*number of wire: ", "", 1, -1, CompareMethod.Text)
                        End If
                        If InStr(aktueller_Node_nach_Maus_click_auf_TreeView.Info_Text_Node(i), "*Sub Cir Name : ") > 0 Then
                            var_Modell_Sub_Cir_Name = Replace(aktueller_Node_nach_Maus_click_auf_TreeView.Info_Text_Node(i), "*Sub Cir Name : ", "")
                        End If
                    Next


                    If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        file_Name_asy = SaveFileDialog1.FileName
                        ' The symbol's ModelFile attribute gets only the file name with .lib, not
                        ' the directory, while the .lib itself is written next to the .asy below.
                        file_Name_lib = IO.Path.GetFileName(file_Name_asy)
                        file_Name_lib = Replace(file_Name_lib, ".asy", ".lib")
                        ' FileMode.Create overwrites an existing symbol file of the same name.
                        Dim neue_Datei_Stream As New System.IO.FileStream(file_Name_asy, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
                        Dim neue_Datei_Writer As New System.IO.StreamWriter(neue_Datei_Stream)

                        Dim var_port As Integer = 1
                        ' One and two wires use fixed layouts with 2 and 4 pins. Every other
                        ' count, including 0, goes to the generated layout below.
                        Select Case var_Modell_Kern_Wire_Anzahl
                            Case 1

                                neue_Datei_Writer.WriteLine("Version 4")
                                neue_Datei_Writer.WriteLine("SymbolType BLOCK")
                                neue_Datei_Writer.WriteLine("LINE Normal 97 -128 0 -128")
                                neue_Datei_Writer.WriteLine("LINE Normal 101 129 4 129")
                                neue_Datei_Writer.WriteLine("LINE Normal -111 0 48 0")
                                neue_Datei_Writer.WriteLine("LINE Normal 163 0 210 0")
                                neue_Datei_Writer.WriteLine("CIRCLE Normal -65 129 65 -128")
                                neue_Datei_Writer.WriteLine("CIRCLE Normal -48 113 50 -112")
                                neue_Datei_Writer.WriteLine("ARC Normal 162 -128 33 129 103 97 97 -128")
                                neue_Datei_Writer.WriteLine("SYMATTR Prefix X")
                                neue_Datei_Writer.WriteLine("SYMATTR SpiceModel " & var_Modell_Sub_Cir_Name)
                                neue_Datei_Writer.WriteLine("SYMATTR ModelFile " & file_Name_lib)
                                neue_Datei_Writer.WriteLine("PIN -112 0 BOTTOM 8")
                                neue_Datei_Writer.WriteLine("PINATTR PinName Port1")
                                neue_Datei_Writer.WriteLine("PINATTR SpiceOrder 1")
                                neue_Datei_Writer.WriteLine("PIN 208 0 BOTTOM 8")
                                neue_Datei_Writer.WriteLine("PINATTR PinName Port2")
                                neue_Datei_Writer.WriteLine("PINATTR SpiceOrder 2")

                            Case 2
                                neue_Datei_Writer.WriteLine("Version 4")
                                neue_Datei_Writer.WriteLine("SymbolType BLOCK")
                                neue_Datei_Writer.WriteLine("LINE Normal 97 -128 0 -128")
                                neue_Datei_Writer.WriteLine("LINE Normal 101 129 4 129")
                                neue_Datei_Writer.WriteLine("LINE Normal -111 -32 48 -32")
                                neue_Datei_Writer.WriteLine("LINE Normal 163 -32 210 -32")
                                neue_Datei_Writer.WriteLine("LINE Normal -111 32 48 32")
                                neue_Datei_Writer.WriteLine("LINE Normal 163 32 210 32")
                                neue_Datei_Writer.WriteLine("CIRCLE Normal -65 129 65 -128")
                                neue_Datei_Writer.WriteLine("CIRCLE Normal -48 113 50 -112")
                                neue_Datei_Writer.WriteLine("ARC Normal 162 -128 33 129 103 97 97 -128")
                                neue_Datei_Writer.WriteLine("SYMATTR Prefix X")
                                neue_Datei_Writer.WriteLine("SYMATTR SpiceModel " & var_Modell_Sub_Cir_Name)
                                neue_Datei_Writer.WriteLine("SYMATTR ModelFile " & file_Name_lib)
                                neue_Datei_Writer.WriteLine("PIN -112 -32 BOTTOM 8")
                                neue_Datei_Writer.WriteLine("PINATTR PinName Port1")
                                neue_Datei_Writer.WriteLine("PINATTR SpiceOrder 1")
                                neue_Datei_Writer.WriteLine("PIN 208 -32 BOTTOM 8")
                                neue_Datei_Writer.WriteLine("PINATTR PinName Port2")
                                neue_Datei_Writer.WriteLine("PINATTR SpiceOrder 2")

                                neue_Datei_Writer.WriteLine("PIN -112 32 BOTTOM 8")
                                neue_Datei_Writer.WriteLine("PINATTR PinName Port3")
                                neue_Datei_Writer.WriteLine("PINATTR SpiceOrder 3")
                                neue_Datei_Writer.WriteLine("PIN 208 32 BOTTOM 8")
                                neue_Datei_Writer.WriteLine("PINATTR PinName Port4")
                                neue_Datei_Writer.WriteLine("PINATTR SpiceOrder 4")


                            Case Else
                                Dim var_Modell_posY_MAX As Integer
                                neue_Datei_Writer.WriteLine("Version 4")
                                neue_Datei_Writer.WriteLine("SymbolType BLOCK")
                                neue_Datei_Writer.WriteLine("SYMATTR Prefix X")
                                neue_Datei_Writer.WriteLine("SYMATTR SpiceModel " & var_Modell_Sub_Cir_Name)
                                neue_Datei_Writer.WriteLine("SYMATTR ModelFile " & file_Name_lib)

                                ' Each wire gets a left pin at x -112 and a right pin at x 208 on
                                ' row y = -32 + 64*(i-1), numbered left then right. For 3 wires
                                ' the rows are -32, 32 and 96, and the pins are Port1/Port2,
                                ' Port3/Port4 and Port5/Port6. SpiceOrder equals the port number,
                                ' so the subcircuit's node order must follow the same pattern.
                                For i = 1 To var_Modell_Kern_Wire_Anzahl
                                    var_Modell_posY_MAX = -32 + 64 * (i - 1)
                                    neue_Datei_Writer.WriteLine("LINE Normal -112 " & var_Modell_posY_MAX & " 32 " & var_Modell_posY_MAX)
                                    neue_Datei_Writer.WriteLine("PIN -112 " & var_Modell_posY_MAX & " BOTTOM 8")
                                    neue_Datei_Writer.WriteLine("PINATTR PinName Port" & var_port)
                                    neue_Datei_Writer.WriteLine("PINATTR SpiceOrder " & var_port)
                                    var_port += 1
                                    neue_Datei_Writer.WriteLine("LINE Normal 163 " & var_Modell_posY_MAX & " 208 " & var_Modell_posY_MAX)
                                    neue_Datei_Writer.WriteLine("PIN 208 " & var_Modell_posY_MAX & " BOTTOM 8")
                                    neue_Datei_Writer.WriteLine("PINATTR PinName Port" & var_port)
                                    neue_Datei_Writer.WriteLine("PINATTR SpiceOrder " & var_port)
                                    var_port += 1
                                Next
                                ' The lower edge of the outline sits 96 below the last row, for
                                ' example 96 + 96 = 192 for 3 wires. With 0 wires the loop is
                                ' skipped, the row value stays 0 and the edge becomes 96. The top
                                ' edge stays fixed at -128.
                                var_Modell_posY_MAX = var_Modell_posY_MAX + 96

                                neue_Datei_Writer.WriteLine("CIRCLE Normal -65 " & var_Modell_posY_MAX & " 65 -128")
                                neue_Datei_Writer.WriteLine("CIRCLE Normal -48 " & var_Modell_posY_MAX - 16 & " 50 -112")
                                neue_Datei_Writer.WriteLine("ARC Normal 162 -128 33 " & var_Modell_posY_MAX & " 103 97 97 -128")
                                neue_Datei_Writer.WriteLine("LINE Normal 97 -128 0 -128")
                                neue_Datei_Writer.WriteLine("LINE Normal 106 " & var_Modell_posY_MAX & " 9 " & var_Modell_posY_MAX)
                        End Select

                        ' These fixed line segments are appended for every wire count, after the
                        ' case-specific part.
                        neue_Datei_Writer.WriteLine("LINE Normal 100 -89 95 -89")
                        neue_Datei_Writer.WriteLine("LINE Normal 122 -89 117 -89")
                        neue_Datei_Writer.WriteLine("LINE Normal 100 -85 100 -93")
                        neue_Datei_Writer.WriteLine("LINE Normal 117 -85 100 -85")
                        neue_Datei_Writer.WriteLine("LINE Normal 117 -93 117 -85")
                        neue_Datei_Writer.WriteLine("LINE Normal 100 -93 117 -93")

                        neue_Datei_Writer.WriteLine("LINE Normal 100 -70 95 -70")
                        neue_Datei_Writer.WriteLine("LINE Normal 122 -70 117 -70")
                        neue_Datei_Writer.WriteLine("LINE Normal 100 -66 100 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 117 -66 100 -66")
                        neue_Datei_Writer.WriteLine("LINE Normal 117 -74 117 -66")
                        neue_Datei_Writer.WriteLine("LINE Normal 100 -74 117 -74")


                        neue_Datei_Writer.WriteLine("LINE Normal 102 -66 102 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 104 -66 104 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 106 -66 106 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 108 -66 108 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 110 -66 110 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 112 -66 112 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 114 -66 114 -74")
                        neue_Datei_Writer.WriteLine("LINE Normal 116 -66 116 -74")

                        neue_Datei_Writer.WriteLine("LINE Normal 63 -96 78 -96")
                        neue_Datei_Writer.WriteLine("LINE Normal 77 -80 63 -96")
                        neue_Datei_Writer.WriteLine("LINE Normal 63 -64 77 -80")
                        neue_Datei_Writer.WriteLine("LINE Normal 78 -64 63 -64")

                        neue_Datei_Writer.WriteLine("LINE Normal 95 -70 95 -89")
                        neue_Datei_Writer.WriteLine("LINE Normal 122 -70 122 -89")
                        neue_Datei_Writer.WriteLine("LINE Normal 84 -80 95 -80")
                        neue_Datei_Writer.WriteLine("LINE Normal 122 -80 133 -80")


                        ' The writer is closed before its stream so buffered lines are flushed to
                        ' disk.
                        neue_Datei_Writer.Close()
                        neue_Datei_Stream.Close()
                        neue_Datei_Writer.Dispose()
                        neue_Datei_Stream.Dispose()

                        ' Derives the .lib path by replacing ".asy" in the full chosen path, so it
                        ' lands in the same folder as the symbol.
                        file_Name_asy = Replace(file_Name_asy, ".asy", ".lib")
                        Dim neue_Datei_Stream_lib As New System.IO.FileStream(file_Name_asy, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
                        Dim neue_Datei_Writer_lib As New System.IO.StreamWriter(neue_Datei_Stream_lib)
                        ' The .lib content is the node's info text copied line by line, so the
                        ' subcircuit text must already be complete in Info_Text_Node.
                        For i = 0 To UBound(aktueller_Node_nach_Maus_click_auf_TreeView.Info_Text_Node)
                            neue_Datei_Writer_lib.WriteLine(aktueller_Node_nach_Maus_click_auf_TreeView.Info_Text_Node(i))

                        Next
                        neue_Datei_Writer_lib.Close()
                        neue_Datei_Stream_lib.Close()
                        neue_Datei_Writer_lib.Dispose()
                        neue_Datei_Stream_lib.Dispose()
                    End If
                    ' Clears the tree selection even when the dialog was cancelled.
                    Me.TreeView_Modelle_parameter.SelectedNode = Nothing
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the impedance curve of the first collected data node as a Touchstone file with real
    ''' and imaginary Z values. The file name is built from the impedance algorithm and the model
    ''' name.
    ''' </summary>
    Private Sub Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Induktor_save_analytical_impedance_to_z1p_ToolStripMenuItem.Click
        Dim aktueller_Node As My_Modelle_Node
        Dim Selektierte_Knoten_zum_Anzeigen(0) As My_Modelle_Node
        Dim Main_Node As My_Modelle_Node
        Dim Gew_Node, Source_Node_selected As My_Modelle_Node

        aktueller_Node = Me.TreeView_Modelle_parameter.SelectedNode

        ' The collection search runs only when the tree has no SelectedNode. If a node is
        ' selected, the array keeps its single empty slot and the check below exits silently.
        If IsNothing(aktueller_Node) Then

            For Each Main_Node In Me.TreeView_Modelle_parameter.Nodes(1).Nodes
                Suche_alle_Selektierten_Knoten_Modelle(Main_Node, Selektierte_Knoten_zum_Anzeigen)
            Next

        End If

        ' Needs at least one collected node. If several were collected, only the first is used.
        If UBound(Selektierte_Knoten_zum_Anzeigen) < 1 Then
            Exit Sub
        End If

        aktueller_Node = Selektierte_Knoten_zum_Anzeigen(0)
        aktueller_Node = Nothing
        Gew_Node = Nothing

        ' Resolves the model (main) node: a level-1 node is the model itself, and a level-2 node's
        ' parent is used. Its text goes into the proposed file name.
        If Selektierte_Knoten_zum_Anzeigen(0).Level = 1 Then
            Gew_Node = Selektierte_Knoten_zum_Anzeigen(0)
            aktueller_Node = Gew_Node.FirstNode
        End If

        If Selektierte_Knoten_zum_Anzeigen(0).Level = 2 Then
            Gew_Node = Selektierte_Knoten_zum_Anzeigen(0).Parent
            aktueller_Node = Gew_Node.FirstNode
        End If


        'Suche den Impedanzknoten :

        If Gew_Node.GetNodeCount(True) = 1 Then
            aktueller_Node = Gew_Node.Nodes(0)
        ElseIf Gew_Node.Nodes.Count > 1 Then
            aktueller_Node = Gew_Node.Nodes(1)
        End If

        Source_Node_selected = Selektierte_Knoten_zum_Anzeigen(0)
        Dim var_impedance_goal As String = ""
        ' Exact label matches are checked first, then substring matches that also cover labels
        ' carrying extra text. Later matches overwrite earlier ones, so a label containing several
        ' phrases ends up as "Z1P file".
        If Source_Node_selected.Text = "analytical impedance Stadler" Then
            var_impedance_goal = "Stadler"
        End If

        If Source_Node_selected.Text = "analytical impedance Olbrich" Then
            var_impedance_goal = "Olbrich"
        End If

        If Source_Node_selected.Text = "impedance from Z1P file" Then
            var_impedance_goal = "Z1P file"
        End If

        ' InStr returns a position, and any nonzero position counts as True here.
        If InStr(Source_Node_selected.Text, "analytical impedance Stadler") Then
            var_impedance_goal = "Stadler"
        End If

        If InStr(Source_Node_selected.Text, "analytical impedance Olbrich") Then
            var_impedance_goal = "Olbrich"
        End If
        If InStr(Source_Node_selected.Text, "impedance from Z1P file") Then
            var_impedance_goal = "Z1P file"
        End If


        ' A source node whose label matches none of the three phrases cannot be exported. It is
        ' reported with symbol code 5 and the export stops.
        If var_impedance_goal = "" Then
            Modelle__TextBox_Status.Text = "no data selected !"
            Nachricht_short_text_Modelle = "error, no impedance data selected ! for *s1p"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Me.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If


        ' For example a source "analytical impedance Stadler" under a model named "CoreA" proposes
        ' "Stadler_CoreA.z1p".
        SaveFileDialog1.FileName = var_impedance_goal & "_" & Gew_Node.Text & ".z1p"
        SaveFileDialog1.Filter = "z1p files (*.z1p)|*.z1p"
        SaveFileDialog1.RestoreDirectory = True

        ' Display the dialog. If the user clicks OK, look
        ' up the selected file names.
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim neue_Datei_Stream As New System.IO.FileStream(SaveFileDialog1.FileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            Dim neue_Datei_Writer As New System.IO.StreamWriter(neue_Datei_Stream)
            ' Lines starting with "!" are Touchstone comments. The timestamp uses the default
            ' string form of DateTime.Now.
            neue_Datei_Writer.WriteLine("! data from VEL3, create @ " & System.DateTime.Now)
            neue_Datei_Writer.WriteLine("! algo for impedance : " & var_impedance_goal)
            neue_Datei_Writer.WriteLine("!   ")
            neue_Datei_Writer.WriteLine("!   ")
            ' Touchstone option line: frequency in Hz, Z parameters, real/imaginary format,
            ' reference resistance 1 ohm.
            neue_Datei_Writer.WriteLine("# Hz Z RI R 1")
            Dim i As Integer
            ' Iterates over the x array's bounds, so both y arrays must be at least as long as
            ' x_data_Node.
            For i = 0 To UBound(Source_Node_selected.x_data_Node)
                ' Each x value is multiplied by 1,000,000 before writing, for example 2.5 becomes
                ' 2500000. The three columns are separated by tabs.
                neue_Datei_Writer.WriteLine(Source_Node_selected.x_data_Node(i) * 1000000.0 & Chr(9) & Source_Node_selected.y_data_Node_RE(i) & Chr(9) & Source_Node_selected.y_data_Node_IM(i))
            Next i
            neue_Datei_Writer.Close()
            neue_Datei_Stream.Close()
            neue_Datei_Writer.Dispose()
            neue_Datei_Stream.Dispose()

            Nachricht_short_text_Modelle = "save z1p to: " + SaveFileDialog1.FileName
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 3
            Meine_Nachricht_Modelle(Me.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            ' Returning here means the "file not saved" message below appears only when the dialog
            ' is cancelled.
            Exit Sub
        End If
        Nachricht_short_text_Modelle = "file not saved"
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 4
        Meine_Nachricht_Modelle(Me.Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
    End Sub

    Private Sub TabControl_Induktivitaet_Kurven_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Redraws the inductor view only while the panel is visible and the form is not loading, so
    ''' resizes during startup do not trigger drawing.
    ''' </summary>
    Private Sub Modelle_Induktivitaet_Panel_SizeChanged(sender As Object, e As EventArgs) Handles Modelle_Induktivitaet_Panel.SizeChanged
        If Me.Modelle_Induktivitaet_Panel.Visible And Form_Wird_geladen = False Then
            Darstellen_der_Induktivitaet_Fenster()
            Darstellung_der_Induktivitaetendaten_Register()
        End If
    End Sub

    ''' <summary>
    ''' Shows node n on the inductor tab. For a main node it first swaps the phase plot for the
    ''' core-geometry panel and fills the geometry fields from n.
    ''' </summary>
    Overloads Sub Darstellung_der_Induktivitaetendaten_Register_RLC_Model(ByVal n As My_Modelle_Node)

        ' A missing node leaves the display unchanged.
        If IsNothing(n) Then
            Exit Sub
        End If

        If n.Level = 1 Then
            Me.GroupBox_Impedanz_Inductor_Mag.Text = "Z(f)"
            Me.GroupBox_Impedanz_Inductor_Phase.Visible = False
            ' Places the geometry panel exactly over the phase picture box, which takes its place
            ' in the layout.
            Panel_Geometrie_Kerne.Left = PictureBox_Phase_Impedanz_Inductor.Left
            Panel_Geometrie_Kerne.Top = PictureBox_Phase_Impedanz_Inductor.Top
            Panel_Geometrie_Kerne.Width = PictureBox_Phase_Impedanz_Inductor.Width
            Panel_Geometrie_Kerne.Height = PictureBox_Phase_Impedanz_Inductor.Height
            Panel_Geometrie_Kerne.Visible = True
            Inductor_Panel.Visible = False

            Zeichne_Impedanz(Me.PictureBox_Mag_Impedanz_Inductor, PictureBox_Phase_Impedanz_Inductor)
            Me.Induktor_Outer_radius_TextBox_1.Text = n.Modell_Kern_Radius_aussen
            Me.Induktor_Inner_radius_TextBox_1.Text = n.Modell_Kern_Radius_innen
            Me.Induktor_Core_Lenght_TextBox_1.Text = n.Modell_Kern_Laenge
            Me.Induktor_number_of_Wire_TextBox_1.Text = n.Modell_Kern_Wire_Anzahl
        End If

        ' The routing below tests the clicked node's level and Tag, not n's, while the data shown
        ' is taken from n.
        If Me.TabControl_Induktivitaet_Kurven.SelectedIndex = 0 Then
            Zeichne_Impedanz(Me.PictureBox_Mag_Impedanz_Inductor, PictureBox_Phase_Impedanz_Inductor)

            If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 1 Then
                ' GetNodeCount(True) counts every descendant. Exactly one means n holds a single
                ' data node, which is shown directly.
                If n.GetNodeCount(True) = 1 Then
                    Inductor_zeige_Impedanz_und_Geometrie(n.Nodes(0))
                Else
                    ' This Tag reads Nodes(1), so it only runs when n has at least two children.
                    If aktueller_Node_nach_Maus_click_auf_TreeView.Tag = "Hauptknoten_Mue_Strich_Mue_Strich_Strich" AndAlso n.Nodes.Count > 1 Then
                        Inductor_zeige_Impedanz_und_Geometrie(n.Nodes(1))
                    End If
                    If aktueller_Node_nach_Maus_click_auf_TreeView.Tag = "Hauptknoten_Impedance_aus_Z1P" Then
                        If n.Nodes.Count >= 1 Then
                            ' Passes n followed by an empty slot, matching the trailing-empty-slot
                            ' array form used elsewhere in this file.
                            Dim selected_Knoten_zum_Anzeigen(1) As My_Modelle_Node
                            selected_Knoten_zum_Anzeigen(0) = n
                            selected_Knoten_zum_Anzeigen(1) = Nothing

                            Inductor_zeige_Impedanz_von_Z1P_Daten_File(selected_Knoten_zum_Anzeigen, "")
                        End If
                    End If

                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Refreshes the inductor tab from the clicked node itself. Unlike the overload taking a node,
    ''' it neither sets up the geometry panel nor handles the single-descendant case.
    ''' </summary>
    Overloads Sub Darstellung_der_Induktivitaetendaten_Register()
        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
            Exit Sub
        End If

        If Me.TabControl_Induktivitaet_Kurven.SelectedIndex = 0 Then
            Zeichne_Impedanz(PictureBox_Mag_Impedanz_Inductor, PictureBox_Phase_Impedanz_Inductor)

            If aktueller_Node_nach_Maus_click_auf_TreeView.Level = 1 Then
                ' This tag reads Nodes(1), so it only runs when the clicked node has at least two
                ' children.
                If aktueller_Node_nach_Maus_click_auf_TreeView.Tag = "Hauptknoten_Mue_Strich_Mue_Strich_Strich" AndAlso aktueller_Node_nach_Maus_click_auf_TreeView.Nodes.Count > 1 Then
                    Inductor_zeige_Impedanz_und_Geometrie(aktueller_Node_nach_Maus_click_auf_TreeView.Nodes(1))
                End If
                ' Z1P-based models are shown through the Z1P display routine with the clicked node
                ' plus an empty trailing slot.
                If aktueller_Node_nach_Maus_click_auf_TreeView.Tag = "Hauptknoten_Impedance_aus_Z1P" Then
                    If aktueller_Node_nach_Maus_click_auf_TreeView.Nodes.Count >= 1 Then
                        Dim selected_Knoten_zum_Anzeigen(1) As My_Modelle_Node
                        selected_Knoten_zum_Anzeigen(0) = aktueller_Node_nach_Maus_click_auf_TreeView
                        selected_Knoten_zum_Anzeigen(1) = Nothing

                        Inductor_zeige_Impedanz_von_Z1P_Daten_File(selected_Knoten_zum_Anzeigen, "")
                    End If
                End If
            End If

        End If

    End Sub

End Class
