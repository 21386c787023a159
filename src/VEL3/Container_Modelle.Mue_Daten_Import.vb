' Imports a complex permeability table (frequency, real part and imaginary part per row) into the
' form's model tree and prepares the SPICE export. Lese_Complex_mue_Datei reads a file and hands
' its lines to Lese_Daten_Mu_RE_Mu_IM_in_den_Tree. That method reads the header for the frequency
' unit and the core geometry, parses the numeric rows, attaches a main node with one "complex mue"
' data child under the second root node, and then runs the Stadler and Olbrich calculations.
' Header errors go to the message list view, while row errors come back through the ByRef
' Error_String, which the file reader shows in a message box. The button handler checks the
' selected tree node before asking for a .lib path, and berechne_Analytische_Impedanz_aus_MueDaten
' reads the first child of a main node, which is where the import places the data node.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "Container_Modelle Variablen und eigene Events"

#End Region
    ''' <summary>
    ''' Builds a main node and its data child from the given text lines; each element is split
    ''' late-bound, so it must be a String. Neue_Geometrie with the DA, DI and H strings lets a
    ''' caller override the header geometry. Error_String is written only when a numeric row is
    ''' rejected.
    ''' </summary>
    Public Sub Lese_Daten_Mu_RE_Mu_IM_in_den_Tree(ByVal DatenArray_Mue_Strich_Mue_Strich_Strich As Array, ByVal KnotenName_Mue_Strich_Mue_Strich_Strich As String, ByRef Error_String As String, Optional ByVal Neue_Geometrie As Boolean = False, Optional ByVal DA As String = "", Optional ByVal DI As String = "", Optional ByVal H As String = "")

        TreeView_Modelle_parameter.Focus()
        SplitContainer2.Focus()
        ' Renaming checks only the direct children of the second root node, in one pass, and
        ' appends "_1" on each match; after a rename, later children are compared with the
        ' extended name, so children "a" then "a_1" turn an import named "a" into "a_1_1".
        For Each KnotenTexte As My_Modelle_Node In TreeView_Modelle_parameter.Nodes.Item(1).Nodes
            If KnotenTexte.Text = KnotenName_Mue_Strich_Mue_Strich_Strich Then
                KnotenName_Mue_Strich_Mue_Strich_Strich = KnotenName_Mue_Strich_Mue_Strich_Strich + "_1"

            End If
        Next

        Dim Hauptknoten_Modell_Parameter As New My_Modelle_Node
        Hauptknoten_Modell_Parameter.Text = KnotenName_Mue_Strich_Mue_Strich_Strich
        Hauptknoten_Modell_Parameter.Name = KnotenName_Mue_Strich_Mue_Strich_Strich
        Hauptknoten_Modell_Parameter.Tag = "Hauptknoten_Mue_Strich_Mue_Strich_Strich"
        Hauptknoten_Modell_Parameter.Modelle_Daten_Typ = "Inductor"
        Dim DirectorNode_1_Ebene As My_Modelle_Node = Nothing
        ' Selection is cleared through the helper for every root node, but only the root nodes
        ' themselves are recolored below; their children keep their colors.
        For Each DirectorNode_1_Ebene In TreeView_Modelle_parameter.Nodes
            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(DirectorNode_1_Ebene)
        Next
        For Each DirectorNode_1_Ebene In TreeView_Modelle_parameter.Nodes
            DirectorNode_1_Ebene.BackColor = Color.White
            DirectorNode_1_Ebene.ForeColor = Color.Black
        Next
        ' The message list is emptied on each import, so messages from earlier imports disappear.
        Nachrichten_ListView_Modelle.Items.Clear()
        Dim TextzeilenUebersprungen(0) As String
        Dim Name_Datei(0) As String
        Dim Versuch_numeric As Object
        Dim TrennzeichenListe() As String = {",", " ", vbTab}
        Dim Start_Zeile_Zahlen_Daten As Integer = 0
        ' Finds the first line whose first token, split on comma, space or tab, is numeric; blank
        ' lines give no tokens and are skipped. Example: "# MHz DA=20" then "1 2.5 0.3" gives
        ' start index 1. If no line qualifies, the start stays 0, every line is parsed as data,
        ' and the first non-numeric line fails the row checks.
        For i As Integer = 0 To UBound(DatenArray_Mue_Strich_Mue_Strich_Strich)
            Versuch_numeric = DatenArray_Mue_Strich_Mue_Strich_Strich(i).Split(TrennzeichenListe, StringSplitOptions.RemoveEmptyEntries)
            If UBound(Versuch_numeric) >= 0 AndAlso IsNumeric(Versuch_numeric(0)) Then
                Start_Zeile_Zahlen_Daten = i
                Exit For
            End If
        Next
        ' Defaults for when the header says nothing: frequencies count as Hz and are divided by
        ' this multiplier, so x values end up in MHz; the core values are used as they stand, with
        ' a single wire.
        Dim Frequency_multiplayer As Decimal = 1000000
        Dim Di_Wert As Double = 12.5
        Dim Da_Wert As Double = 20
        Dim H_Wert As Double = 15
        Dim Anzahl_Adern As Integer = 1
        For i As Integer = 0 To Start_Zeile_Zahlen_Daten - 1
            ' Only lines containing "# " (hash and space) above the first data row are read as
            ' header; any other header text is ignored.
            If InStr(CStr(DatenArray_Mue_Strich_Mue_Strich_Strich(i)), "# ") Then
                TextzeilenUebersprungen(UBound(TextzeilenUebersprungen)) = DatenArray_Mue_Strich_Mue_Strich_Strich(i)
                ReDim Preserve TextzeilenUebersprungen(UBound(TextzeilenUebersprungen) + 1)
                Versuch_numeric = DatenArray_Mue_Strich_Mue_Strich_Strich(i).Split(TrennzeichenListe, StringSplitOptions.RemoveEmptyEntries)
                For j As Integer = 0 To UBound(Versuch_numeric)
                    Dim TextZeile As String = Versuch_numeric(j)
                    ' The unit tests run in this order on each token, so the more specific later
                    ' test wins: "MHz" also contains "HZ" and first sets 1e6, then 1. With GHz,
                    ' 2.5 becomes 2.5 / 0.001 = 2500 in the data.
                    If InStr(TextZeile.ToUpper, "HZ") Then
                        Frequency_multiplayer = 1000000
                    End If
                    If InStr(TextZeile.ToUpper, "KHZ") Then
                        Frequency_multiplayer = 1000
                    End If
                    If InStr(TextZeile.ToUpper, "MHZ") Then
                        Frequency_multiplayer = 1
                    End If

                    If InStr(TextZeile.ToUpper, "GHZ") Then
                        Frequency_multiplayer = 0.001D
                    End If
                    ' A key must be joined to its value inside one token, such as DA=20, because
                    ' spaces split tokens. DA= and DI= are halved, so DA=20 stores 10, while RA=
                    ' and RI= store the value directly; the key that comes later wins. A
                    ' non-numeric value is reported with its zero-based line index in the list
                    ' view only, and the method leaves with nothing added to the tree.
                    If InStr(TextZeile.ToUpper, "DA=") Then
                        Dim Ausschnitt As Object = Split(TextZeile, "=")
                        If IsNumeric(Ausschnitt(1)) Then
                            Da_Wert = Ausschnitt(1) / 2
                        Else
                            Nachricht_short_text_Modelle = "error in **DA instructions** data line :" + CStr(i)
                            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                            Nachricht_symbol_Modelle = 5
                            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                            Exit Sub
                        End If
                    End If
                    If InStr(TextZeile.ToUpper, "DI=") Then
                        Dim Ausschnitt As Object = Split(TextZeile, "=")
                        If IsNumeric(Ausschnitt(1)) Then
                            Di_Wert = Ausschnitt(1) / 2
                        Else
                            Nachricht_short_text_Modelle = "error in **DI instructions** data line :" + CStr(i)
                            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                            Nachricht_symbol_Modelle = 5
                            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                            Exit Sub
                        End If
                    End If
                    If InStr(TextZeile.ToUpper, "RA=") Then
                        Dim Ausschnitt As Object = Split(TextZeile, "=")
                        If IsNumeric(Ausschnitt(1)) Then
                            Da_Wert = Ausschnitt(1)
                        Else
                            Nachricht_short_text_Modelle = "error in **RA instructions** data line :" + CStr(i)
                            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                            Nachricht_symbol_Modelle = 5
                            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                            Exit Sub
                        End If
                    End If
                    If InStr(TextZeile.ToUpper, "RI=") Then
                        Dim Ausschnitt As Object = Split(TextZeile, "=")
                        If IsNumeric(Ausschnitt(1)) Then
                            Di_Wert = Ausschnitt(1)
                        Else
                            Nachricht_short_text_Modelle = "error in **RI instructions** data line :" + CStr(i)
                            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                            Nachricht_symbol_Modelle = 5
                            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                            Exit Sub
                        End If
                    End If
                    ' H= is stored as given, not halved.
                    If InStr(TextZeile.ToUpper, "H=") Then
                        Dim Ausschnitt As Object = Split(TextZeile, "=")
                        If IsNumeric(Ausschnitt(1)) Then
                            H_Wert = Ausschnitt(1)
                        Else
                            Nachricht_short_text_Modelle = "error in **H instructions** data line :" + CStr(i)
                            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                            Nachricht_symbol_Modelle = 5
                            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                            Exit Sub
                        End If
                    End If

                Next

            End If
        Next

        ' The collection always keeps one spare slot at its end; this removes it, leaving an empty
        ' array when no header line was kept.
        ReDim Preserve TextzeilenUebersprungen(UBound(TextzeilenUebersprungen) - 1)

        ' Only non-empty override strings replace the header values; DA="30" gives an outer value
        ' of 15. The wire count is set to 1 in this branch either way.
        If Neue_Geometrie Then
            If DA <> "" Then Da_Wert = DA / 2
            If DI <> "" Then Di_Wert = DI / 2
            If H <> "" Then H_Wert = H
            Anzahl_Adern = 1
        End If

        ' Copies the data rows with the same grow-then-trim pattern; the result is zero-based from
        ' the first data row, so the line indexes in later error messages count from that row, not
        ' from the start of the file.
        For i As Integer = Start_Zeile_Zahlen_Daten To UBound(DatenArray_Mue_Strich_Mue_Strich_Strich)
            Name_Datei(UBound(Name_Datei)) = DatenArray_Mue_Strich_Mue_Strich_Strich(i)
            ReDim Preserve Name_Datei(UBound(Name_Datei) + 1)
        Next
        ReDim Preserve Name_Datei(UBound(Name_Datei) - 1)

        Hauptknoten_Modell_Parameter.Modell_Kern_Radius_aussen = Da_Wert
        Hauptknoten_Modell_Parameter.Modell_Kern_Radius_innen = Di_Wert
        Hauptknoten_Modell_Parameter.Modell_Kern_Laenge = H_Wert
        Hauptknoten_Modell_Parameter.Modell_Kern_Wire_Anzahl = Anzahl_Adern


        ' Counts the data nodes under the main nodes already present, before the new one is added;
        ' this total picks the line color, thickness and style, so main nodes holding 1 and 3
        ' children give the new curve entry 4.
        Dim Data_node_Anzahl As Integer = 0
        For Each DirectorNode_1_Ebene In TreeView_Modelle_parameter.Nodes.Item(1).Nodes
            Data_node_Anzahl = Data_node_Anzahl + DirectorNode_1_Ebene.GetNodeCount(False)
        Next
        Dim DatenNode_Mue_RE_Im As New My_Modelle_Node

        DatenNode_Mue_RE_Im.Text = "complex mue"
        DatenNode_Mue_RE_Im.Name = KnotenName_Mue_Strich_Mue_Strich_Strich
        DatenNode_Mue_RE_Im.Tag = "Mue_Strich_Mue_Strich_Strich"
        DatenNode_Mue_RE_Im.Modelle_Daten_Typ = "Inductor"

        ' Sentinels for the running ranges; with no data rows they stay at plus and minus 1e18 and
        ' are stored that way.
        Dim Min_Point_Mue_RE As Decimal = 1000000000000000000D
        Dim Max_Point_Mue_RE As Decimal = -1000000000000000000D
        Dim Min_Point_Mue_IM As Decimal = 1000000000000000000D
        Dim Max_Point_Mue_IM As Decimal = -1000000000000000000D

        Dim Mue_data_x(UBound(Name_Datei)) As Decimal
        Dim Mue_data_y_RE(UBound(Name_Datei)) As Decimal
        Dim Mue_data_y_IM(UBound(Name_Datei)) As Decimal
        Dim Mue_data_y_MAG_LOG(UBound(Name_Datei)) As Decimal
        Dim Mue_data_y_MAG_Lin(UBound(Name_Datei)) As Decimal
        Dim Mue_data_y_Phase(UBound(Name_Datei)) As Decimal

        For i As Integer = 0 To UBound(Name_Datei)
            Versuch_numeric = Name_Datei(i).Split(TrennzeichenListe, StringSplitOptions.RemoveEmptyEntries)

            ' A row needs exactly three tokens. Because comma is a separator, a value written as
            ' 1,5 splits into two tokens and the row is rejected as having no valid value.
            If UBound(Versuch_numeric) <> 2 Then
                Error_String = "no valid value in line: " + CStr(i) + " for complex mue"
                Exit Sub
            End If
            Dim Frequency_String As String = Replace(CStr(Versuch_numeric(0)), ",", ".")
            Dim MUE_RE_String As String = Replace(CStr(Versuch_numeric(1)), ",", ".")
            Dim MUE_IM_String As String = Replace(CStr(Versuch_numeric(2)), ",", ".")

            If Not (IsNumeric(Frequency_String)) Then
                Error_String = "no number in line: " + CStr(i) + " for frequency"
                Exit Sub
            End If
            If Not (IsNumeric(MUE_RE_String)) Then
                Error_String = "no number in line: " + CStr(i) + " for real value"
                Exit Sub
            End If
            If Not (IsNumeric(MUE_IM_String)) Then
                Error_String = "no number in line: " + CStr(i) + " for imaginary value"
                Exit Sub
            End If


            ' Dividing by the header multiplier turns the frequency into MHz; in a Hz file 2500000
            ' becomes 2.5. The magnitude and phase arrays stay zero here.
            Mue_data_x(i) = CDec(Versuch_numeric(0)) / Frequency_multiplayer
            Mue_data_y_RE(i) = CDec(Versuch_numeric(1))
            Mue_data_y_IM(i) = CDec(Versuch_numeric(2))
            Mue_data_y_MAG_LOG(i) = 0
            Mue_data_y_MAG_Lin(i) = 0
            Mue_data_y_Phase(i) = 0

            If Mue_data_y_RE(i) < Min_Point_Mue_RE Then Min_Point_Mue_RE = Mue_data_y_RE(i)
            If Mue_data_y_RE(i) > Max_Point_Mue_RE Then Max_Point_Mue_RE = Mue_data_y_RE(i)

            If Mue_data_y_IM(i) < Min_Point_Mue_IM Then Min_Point_Mue_IM = Mue_data_y_IM(i)
            If Mue_data_y_IM(i) > Max_Point_Mue_IM Then Max_Point_Mue_IM = Mue_data_y_IM(i)
        Next

        DatenNode_Mue_RE_Im.x_data_Node = Mue_data_x
        DatenNode_Mue_RE_Im.y_data_Node_RE = Mue_data_y_RE
        DatenNode_Mue_RE_Im.y_data_Node_IM = Mue_data_y_IM
        DatenNode_Mue_RE_Im.y_min_data_Node_RE = -1
        DatenNode_Mue_RE_Im.y_min_data_Node_IM = -1
        DatenNode_Mue_RE_Im.y_max_data_Node_RE = 1
        DatenNode_Mue_RE_Im.y_max_data_Node_IM = 1
        DatenNode_Mue_RE_Im.y_data_Node_MAG_LOG = Mue_data_y_MAG_LOG
        DatenNode_Mue_RE_Im.y_data_Node_Phase = Mue_data_y_Phase
        DatenNode_Mue_RE_Im.y_data_Node_MAG_Lin = Mue_data_y_MAG_Lin

        DatenNode_Mue_RE_Im.y_min_data_Node_RE = Min_Point_Mue_RE
        DatenNode_Mue_RE_Im.y_max_data_Node_RE = Max_Point_Mue_RE
        DatenNode_Mue_RE_Im.y_min_data_Node_IM = Min_Point_Mue_IM
        DatenNode_Mue_RE_Im.y_max_data_Node_IM = Max_Point_Mue_IM


        ' The data node carries the same geometry values as its main node, so code that reads only
        ' the data node sees them as well.
        DatenNode_Mue_RE_Im.Modell_Kern_Radius_aussen = Da_Wert
        DatenNode_Mue_RE_Im.Modell_Kern_Radius_innen = Di_Wert
        DatenNode_Mue_RE_Im.Modell_Kern_Laenge = H_Wert
        DatenNode_Mue_RE_Im.Modell_Kern_Wire_Anzahl = Anzahl_Adern


        DatenNode_Mue_RE_Im.Modelle_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(Data_node_Anzahl)
        DatenNode_Mue_RE_Im.Modelle_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(Data_node_Anzahl)
        DatenNode_Mue_RE_Im.Modelle_data_Node_Strich_Art = Linien_Art_S_Parameter(Data_node_Anzahl)
        DatenNode_Mue_RE_Im.SelectedImageIndex = 0
        DatenNode_Mue_RE_Im.ImageIndex = 0
        ' The main node joins the tree only here, after every line was read, so a file with a bad
        ' line leaves no node behind. Add appends at the end, so the newest main node is the last
        ' child of the second root node.
        TreeView_Modelle_parameter.Nodes.Item(1).Nodes.Add(Hauptknoten_Modell_Parameter)
        Dim hauptknoten_Nr As Integer = TreeView_Modelle_parameter.Nodes(1).Nodes.Count - 1
        ' A new main node has no other children, so the data node becomes its first child, which
        ' is where berechne_Analytische_Impedanz_aus_MueDaten looks through FirstNode.
        TreeView_Modelle_parameter.Nodes(1).Nodes(hauptknoten_Nr).Nodes.Add(DatenNode_Mue_RE_Im)
        TreeView_Modelle_parameter.Nodes(1).Nodes(hauptknoten_Nr).ExpandAll()
        TreeView_Modelle_parameter.Nodes(1).Expand()
        ' Both calculations receive the main node only after it and its data child are in the
        ' tree.
        Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_und_bei_bedarf_einen_Daten_Knoten(Hauptknoten_Modell_Parameter)
        Berechne_Impedanz_eines_Ferrit_Ringes_nach_Olbrich_und_bei_bedarf_einen_Daten_Knoten(Hauptknoten_Modell_Parameter)
    End Sub
    Public Sub Lese_Complex_mue_Datei(ByVal spath As String)
        'Lese Daten aus der txt datei basis für S-Parameter filter
        Dim Datei() As String
        Try
            ' A read failure only shows the message box; nothing is imported and no node is
            ' created.
            Datei = IO.File.ReadAllLines(spath)
        Catch ex As Exception
            MessageBox.Show("Datei konnte nicht geöffnet werden", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' The file name without extension becomes the node name, and the import renames it if a
        ' sibling already has that name.
        Dim Knoten_Name As String = System.IO.Path.GetFileNameWithoutExtension(spath)
        ' "no" marks success. The import overwrites it only for a rejected data row; header errors
        ' appear in the message list view and leave this value, so no message box follows them.
        Dim Error_String As String = "no"
        ' No geometry override is passed, so the core values come from the header or the defaults.
        Call Lese_Daten_Mu_RE_Mu_IM_in_den_Tree(Datei, Knoten_Name, Error_String, False)
        If Error_String <> "no" Then MessageBox.Show(Knoten_Name & " : " & Error_String, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Private Sub create_Spice_Modell_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles create_Spice_Modell_Button.Click
        ' The Nothing test comes first, so Tag is read only on an existing node. Nodes tagged as
        ' frequency preview points are rejected, and the inductor panel is hidden.
        If Not IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) AndAlso InStr(CStr(aktueller_Node_nach_Maus_click_auf_TreeView.Tag), "PreView_FrequencyPoints") <> 0 Then
            Modelle__TextBox_Status.Text = "error, please select impedance data"
            Nachricht_short_text_Modelle = Modelle__TextBox_Status.Text
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Inductor_Panel.Visible = False
            Exit Sub
        End If
        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
            Modelle__TextBox_Status.Text = "error, no data node found"
            Nachricht_short_text_Modelle = "error, no data node found"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If

        ' The suggested file name is the parent node's text, so the selected node is expected to
        ' be a data node under a main node; for an imported data node this is the file's base
        ' name.
        SaveFileDialog_induktor.FileName = CleanFilename(aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Text, "")


        SaveFileDialog_induktor.Filter = "lib file (*.lib)|*.lib"
        SaveFileDialog_induktor.RestoreDirectory = True
        ' The export runs only on OK, with the chosen .lib path; RestoreDirectory puts the current
        ' directory back after the dialog closes.
        If SaveFileDialog_induktor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim spath As String = SaveFileDialog_induktor.FileName
            Call Induktor_berechne_RL_Daten_aus_NueDaten(spath)

        End If
    End Sub

#Region "altes Modul hierher verschoben"

#Region "Berechnung des Induktivitätsbgelages eines Ringkernes nach: Induktoren Auslegung als Entstörmittel Grundlagen, Korea"
    Public Sub berechne_Analytische_Impedanz_aus_MueDaten(ByVal MutterKnoten As My_Modelle_Node)

        Dim DatenKnoten As New My_Modelle_Node
        ' The mue data comes from the first child of MutterKnoten, the data node the import
        ' attaches; with no children, FirstNode is Nothing and the next line throws. Every result
        ' array is sized to that node's frequency count.
        Dim DaNeuKnoten As My_Modelle_Node = MutterKnoten.FirstNode
        Dim RR_data_x(UBound(DaNeuKnoten.x_data_Node)) As Decimal
        Dim RR_data_y_RE(UBound(DaNeuKnoten.x_data_Node)) As Decimal
        Dim RR_data_y_IM(UBound(DaNeuKnoten.x_data_Node)) As Decimal
        Dim RR_data_y_MAG_log(UBound(DaNeuKnoten.x_data_Node)) As Decimal
        Dim RR_data_y_MAG_Lin(UBound(DaNeuKnoten.x_data_Node)) As Decimal
        Dim RR_data_y_Phase(UBound(DaNeuKnoten.x_data_Node)) As Decimal

        ' Get parameters from gui
        Dim Da As Double = CDbl(Induktor_Outer_radius_TextBox_1.Text)
        ' The text boxes are converted with CDbl and CInt, so empty or non-numeric input raises an
        ' exception here.
        Dim Di As Double = CDbl(Induktor_Inner_radius_TextBox_1.Text)
        Dim H As Double = CDbl(Induktor_Core_Lenght_TextBox_1.Text)
        Dim NA As Integer = CInt(Induktor_number_of_Wire_TextBox_1.Text)


        '-------------------------------------------
        ' Parameter to SI-unit (m)
        '-------------------------------------------
        Da = Da / 1000
        ' Each GUI value is divided by 1000, as millimetres to metres: 20 becomes 0.02.
        Di = Di / 1000
        H = H / 1000
    End Sub
#End Region

#Region "altes Modul _ wird erzückgebaut"


#End Region
#End Region

End Class
