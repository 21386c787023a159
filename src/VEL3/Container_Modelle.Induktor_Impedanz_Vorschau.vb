' Handles the inductor part of the models form. Four text boxes hold the outer radius, inner
' radius, core length and number of wires of a ferrite ring. Their values are checked, copied onto
' the selected level-1 tree node that was clicked, and turned into impedance children by the
' Stadler and Olbrich calculations. A frequency preview picks one impedance node, finds its parent
' and source keyword, computes and autoscales its frequency points and labels the source. The RL
' step runs that preview, then dumps the frequency points of the sibling preview node into text
' files in a freshly emptied tmp_Imp folder. Status and errors go through the shared Nachricht_*
' fields, which each call site fills before calling Meine_Nachricht_Modelle (symbol 2 for status
' lines, 5 for errors); the file also writes single and six-switch IGBT subcircuit files.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form


#Region "Globale Variable decl"


    ' node an aktuellen Node click Position


#End Region

#Region "Impedanz_Preview"

    ''' <summary>
    ''' Applies the four inductor boxes to the clicked node and recomputes its impedance children;
    ''' the preview button and Enter in any of the four boxes run it. Nothing on the node changes
    ''' unless all four boxes pass the numeric checks.
    ''' </summary>
    Public Sub Impedanz_Preview_der_F_Punkte()

        ' tauscht , durch . aus , da unterschiedlicher kulterkreis
        Induktor_Outer_radius_TextBox_1.Text = Replace(Induktor_Outer_radius_TextBox_1.Text, ",", ".")
        Induktor_Inner_radius_TextBox_1.Text = Replace(Induktor_Inner_radius_TextBox_1.Text, ",", ".")
        Induktor_Core_Lenght_TextBox_1.Text = Replace(Induktor_Core_Lenght_TextBox_1.Text, ",", ".")
        Induktor_number_of_Wire_TextBox_1.Text = Replace(Induktor_number_of_Wire_TextBox_1.Text, ",", ".")


        ' *************** UPDATE NACHRICHTEN ********************

        ' defenieren der Listview eigenschaften
        Nachrichten_ListView_Modelle.Clear()

        ' erstelle neue Spalten / Kopfzeilen
        Konfig_Modelle_Nachrichten_ListView()


        ' *************** UPDATE  AENDERUNG ********************

        Modelle__TextBox_Status.Text = "start update data for inductor"

        ' The message list was just cleared and its columns rebuilt, so this start message is the
        ' first row of each run.
        Nachricht_short_text_Modelle = "start update data for inductor"
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)


        ' *************** CHECKS  ************

        If IsNumeric(Induktor_Outer_radius_TextBox_1.Text) = False Then

            ' The checks run in the order outer radius, inner radius, length, wires, and only the
            ' first failing box is reported before the method leaves.
            Modelle__TextBox_Status.Text = "input for outer radius, not valid"

            Nachricht_short_text_Modelle = "error, input for outer radius, not valid"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If

        If IsNumeric(Induktor_Inner_radius_TextBox_1.Text) = False Then

            Modelle__TextBox_Status.Text = "input for inner radius, not valid"

            Nachricht_short_text_Modelle = "error, input for inner radius, not valid"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If

        If IsNumeric(Induktor_Core_Lenght_TextBox_1.Text) = False Then

            Modelle__TextBox_Status.Text = "input for lenght , not valid"

            Nachricht_short_text_Modelle = "error, input for lenght, not valid"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If

        If IsNumeric(Induktor_number_of_Wire_TextBox_1.Text) = False Then

            ' Only IsNumeric is tested here, so a decimal wire count such as 3.7 passes and is
            ' rounded later by CInt.
            Modelle__TextBox_Status.Text = "input for wire , not valid"

            Nachricht_short_text_Modelle = "error, input for number of wire, not valid"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If


        ' *************** UPDATE  ************

        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) OrElse aktueller_Node_nach_Maus_click_auf_TreeView.BackColor <> Knoten_Selektiert_Back_Farbe Then

        Else

            ' Values are only written when the clicked node still has the selection back colour
            ' and sits at level 1; otherwise the method ends silently after the checks, with the
            ' start message as the last list entry.
            If aktueller_Node_nach_Maus_click_auf_TreeView.Level <> 1 Then

            Else


                Dim Current_Node As My_Modelle_Node
                Current_Node = aktueller_Node_nach_Maus_click_auf_TreeView


                ' update Werte
                Current_Node.Modell_Kern_Radius_aussen = CDbl(Induktor_Outer_radius_TextBox_1.Text)
                ' The geometry is stored on the node before the two calculations below, which
                ' receive only the node and so work from these new values.
                Current_Node.Modell_Kern_Radius_innen = CDbl(Induktor_Inner_radius_TextBox_1.Text)
                Current_Node.Modell_Kern_Laenge = CDbl(Induktor_Core_Lenght_TextBox_1.Text)
                ' CInt rounds half to even, so 3.7 becomes 4, 2.5 becomes 2 and 3.5 becomes 4.
                Current_Node.Modell_Kern_Wire_Anzahl = CInt(Induktor_number_of_Wire_TextBox_1.Text)

                ' Impedanz aus Konstante von Stadler 1991 
                Berechne_Impedanz_eines_Ferrit_Ringes_nach_Stadler_und_bei_bedarf_einen_Daten_Knoten(Current_Node)


                ' Impedanz aus Konstante von Olbrich 
                Berechne_Impedanz_eines_Ferrit_Ringes_nach_Olbrich_und_bei_bedarf_einen_Daten_Knoten(Current_Node)

                ' raufschummel auf die 2 Impedanz Daten Knoten 
                Dim abgleichs_f_Nodes() As My_Modelle_Node
                ReDim abgleichs_f_Nodes(0)

                ' Update Hauptknoten 
                ReDim abgleichs_f_Nodes(0)

                Dim vParent As My_Modelle_Node
                vParent = Current_Node

                Dim vChild As My_Modelle_Node

                ' Only direct children of the clicked node are searched. The Tag test is a
                ' case-sensitive substring match, and each match is painted in the selection
                ' colours so the tree shows it as selected.
                For Each vChild In vParent.Nodes
                    If InStr(vChild.Tag, "Impedanz_aus_Mue", CompareMethod.Binary) >= 1 Then

                        vChild.BackColor = Knoten_Selektiert_Back_Farbe
                        vChild.ForeColor = Knoten_Selektiert_Fore_Farbe

                        ' The array always keeps one empty slot at its end: each match fills the
                        ' last slot, then the array grows by one. Two matching children give
                        ' length 3 with index 2 left Nothing; no match leaves a single Nothing
                        ' entry.
                        abgleichs_f_Nodes(UBound(abgleichs_f_Nodes)) = vChild
                        ReDim Preserve abgleichs_f_Nodes(UBound(abgleichs_f_Nodes) + 1)
                    End If
                Next


                ' The array goes out with its trailing empty slot, the same layout
                ' preview_Frequency builds and tests with UBound >= 1.
                Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(abgleichs_f_Nodes, "")


            End If


        End If

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs)
    End Sub
#End Region

#Region "Preview Frequency"

    ''' <summary>
    ''' Computes and shows the frequency points of one impedance node; its button runs it, and
    ''' Induktor_berechne_RL_Daten runs it first. Only the first collected node is used, whether it
    ''' comes from SelectedNode or from the tree search.
    ''' </summary>
    Public Sub preview_Frequency()

        Dim vChild As My_Modelle_Node

        ' Update Hauptknoten 

        Dim abgleichs_f_Nodes(0) As My_Modelle_Node
        vChild = TreeView_Modelle_parameter.SelectedNode


        ' A selected node takes priority; the tree is only searched when nothing is selected.
        If IsNothing(vChild) Then

            ' Each child of the second top-level node is handed in turn to
            ' Suche_alle_Selektierten_Knoten_Modelle together with the array it fills.
            For Each vChild In TreeView_Modelle_parameter.Nodes(1).Nodes
                Suche_alle_Selektierten_Knoten_Modelle(vChild,
                                             abgleichs_f_Nodes)
            Next

        Else

            ' The selected node goes into slot 0 and the array grows to two entries, giving the
            ' same trailing empty slot as the search result, so UBound becomes 1.
            abgleichs_f_Nodes(0) = vChild
            ReDim Preserve abgleichs_f_Nodes(1)

        End If


        ' warum IF hier : weil beim Neustart , wodurch alles wieder weiß wird , gibt es  keine selektierte daher :  abgleichs_f_Nodes(0) , und bereitet Überlauf
        If UBound(abgleichs_f_Nodes) >= 1 Then


            vChild = abgleichs_f_Nodes(0)

            vChild = Nothing

            Dim vParent As My_Modelle_Node = Nothing


            ' A level-1 node is itself the parent of the impedance nodes; for a level-2 node,
            ' which is one of those children, its parent is taken instead.
            If abgleichs_f_Nodes(0).Level = 1 Then
                vParent = abgleichs_f_Nodes(0)
                vChild = vParent.FirstNode
            End If

            If abgleichs_f_Nodes(0).Level = 2 Then
                vParent = abgleichs_f_Nodes(0).Parent
                vChild = vParent.FirstNode
            End If

            ' GetNodeCount(True) counts all nodes below the parent at every depth, so a parent
            ' with exactly one descendant picks index 0 and any other count picks index 1.
            If vParent.GetNodeCount(True) = 1 Then
                vChild = vParent.Nodes(0)
            Else
                vChild = vParent.Nodes(1)
            End If


#Region "Downlad S1P File"


            'Speicher Abfrage
            Dim vAnalytisch_Stadler_Knoten_Select As My_Modelle_Node = abgleichs_f_Nodes(0)

            ' The keyword comes from the text of the first collected node, not from vParent. A
            ' text equal to a phrase also contains it, so the substring checks further down decide
            ' the result. If a text held several phrases, the last check in order, Z1P file, would
            ' win.
            Dim Impedanz_herkunft_Keyword_Speicher As String = ""

            If vAnalytisch_Stadler_Knoten_Select.Text = "analytical impedance Stadler" Then
                Impedanz_herkunft_Keyword_Speicher = "Stadler"
            End If

            If vAnalytisch_Stadler_Knoten_Select.Text = "analytical impedance Olbrich" Then
                Impedanz_herkunft_Keyword_Speicher = "Olbrich"
            End If

            If vAnalytisch_Stadler_Knoten_Select.Text = "impedance from Z1P file" Then
                Impedanz_herkunft_Keyword_Speicher = "Z1P file"
            End If


            ' InStr returns the match position, and any non-zero position counts as True in these
            ' If tests.
            If InStr(vAnalytisch_Stadler_Knoten_Select.Text, "analytical impedance Stadler") Then
                Impedanz_herkunft_Keyword_Speicher = "Stadler"
            End If

            If InStr(vAnalytisch_Stadler_Knoten_Select.Text, "analytical impedance Olbrich") Then
                Impedanz_herkunft_Keyword_Speicher = "Olbrich"
            End If

            If InStr(vAnalytisch_Stadler_Knoten_Select.Text, "impedance from Z1P file") Then
                Impedanz_herkunft_Keyword_Speicher = "Z1P file"

            End If


            ' An empty keyword means the node text contains none of the three phrases, and the
            ' preview stops with an error before any point is computed.
            If Impedanz_herkunft_Keyword_Speicher = "" Then
                Modelle__TextBox_Status.Text = "no data selected !"

                Nachricht_short_text_Modelle = "error, no impedance data selected ! for *s1p"
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                Nachricht_symbol_Modelle = 5
                Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

                Exit Sub

            Else

                ' Each exact text match computes the points and autoscales. The label text below
                ' is then set for the selected node.
                If vAnalytisch_Stadler_Knoten_Select.Text = "analytical impedance Stadler" Then
                    ' vParent, resolved above from the node level, is passed along with the
                    ' impedance node and the keyword found for it.
                    Induktor_berechne_Frequenz_Punkte(vAnalytisch_Stadler_Knoten_Select, vParent, Impedanz_herkunft_Keyword_Speicher)
                    Induktor_Autoscale("xy", vAnalytisch_Stadler_Knoten_Select)
                End If

                If vAnalytisch_Stadler_Knoten_Select.Text = "analytical impedance Olbrich" Then
                    Induktor_berechne_Frequenz_Punkte(vAnalytisch_Stadler_Knoten_Select, vParent, Impedanz_herkunft_Keyword_Speicher)
                    Induktor_Autoscale("xy", vAnalytisch_Stadler_Knoten_Select)
                End If

                If vAnalytisch_Stadler_Knoten_Select.Text = "impedance from Z1P file" Then
                    Induktor_berechne_Frequenz_Punkte(vAnalytisch_Stadler_Knoten_Select, vParent, Impedanz_herkunft_Keyword_Speicher)
                    Induktor_Autoscale("xy", vAnalytisch_Stadler_Knoten_Select)
                End If


                'Status Informationen einfügen
                Inductor_Label.Text = "selected impedance is : "
                ' Example: an Olbrich node under a parent titled N30 shows "Olbrich with material
                ' from :N30", while a Z1P node shows "file data : " followed by the parent text. A
                ' text that only contains a phrase reaches here with a keyword, but it skipped the
                ' exact-match computation above.
                If Impedanz_herkunft_Keyword_Speicher = "Z1P file" Then
                    Inductor_Label_info.Text = "file data : " & vParent.Text
                Else
                    Inductor_Label_info.Text = Impedanz_herkunft_Keyword_Speicher & " with material from :" & vParent.Text
                End If


            End If


#End Region

        End If

    End Sub

    ''' <summary>
    ''' Runs the frequency preview for the selected node, or for the node found by the tree search.
    ''' </summary>
    Private Sub preview_Frequency_Button_Click(sender As Object, e As EventArgs) Handles preview_Frequency_Button.Click

        preview_Frequency()

    End Sub

    ''' <summary>
    ''' Applies the four inductor boxes to the clicked node and recomputes its impedance children.
    ''' </summary>
    Private Sub inductor_preview_impedanz_Button7_Click(sender As Object, e As EventArgs) Handles inductor_preview_impedanz_Button7.Click
        Impedanz_Preview_der_F_Punkte()
    End Sub


#End Region

#Region "RL Berechnung "

    ''' <summary>
    ''' Resets only the top-level nodes of the parameter tree to a white back colour and black fore
    ''' colour; nodes below them keep their colours.
    ''' </summary>
    Public Sub lösche_im_Tree_die_Hauptknoten_selektierung()

        Dim vChild As New My_Modelle_Node

        ' anwendung für Loopen durch die Nodes
        For Each vChild In TreeView_Modelle_parameter.Nodes
            vChild.BackColor = Color.White
            vChild.ForeColor = Color.Black
        Next

    End Sub

    ''' <summary>
    ''' Runs the frequency preview, then finds the frequency-point node beside the clicked node and
    ''' writes its data into two text files under the startup path. The preview outcome is not
    ''' checked, so the export goes on even after a preview error message.
    ''' </summary>
    Public Sub Induktor_berechne_RL_Daten()

        preview_Frequency()


        Dim vChild As My_Modelle_Node

        ' Update Hauptknoten 

        Dim abgleichs_RL_Nodes(0) As My_Modelle_Node

        ' The parent of the clicked node is read below, so a missing click or a root node ends the
        ' method here with an error message.
        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) OrElse IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView.Parent) Then

            ' *************** NACHRICHTEN ************

            Nachricht_short_text_Modelle = "error, no valid data found !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub

        End If


        Dim ZNode As My_Modelle_Node = Nothing


        ' The search covers all children of the clicked node's parent, the clicked node included,
        ' and takes the first whose Tag contains the marker case-sensitively.
        For Each vChild In aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Nodes
            If InStr(vChild.Tag, "PreView_FrequencyPoints", CompareMethod.Binary) >= 1 Then
                ZNode = vChild
                Exit For
            End If
        Next


        If IsNothing(ZNode) Then

            ' *************** NACHRICHTEN ************

            Nachricht_short_text_Modelle = "error, no valid impedance data found !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub

        End If


        For index = 0 To UBound(ZNode.x_data_Node) - 1

        Next


        ' ***********************************************************


        ' Speicher einer Impedanzkopie, der aktuellen Impedanz
        Dim dateipfad, tmp_Ordner As String


        ' StartupPath is the folder of the running executable, so tmp_Imp sits next to the
        ' program.
        dateipfad = System.Windows.Forms.Application.StartupPath()


        Dim Dateiname_aus_Impedanz_Datei = Modul_Datei_Operation.CleanFilename(ZNode.Text, "")


        ' When the folder already exists it is deleted and created again, so files from earlier
        ' runs are gone. The half-second sleep between delete and create blocks the form while it
        ' waits.
        If ist_Folder_vorhanden(dateipfad & "\tmp_Imp") = False Then
            erstelle_dir(dateipfad & "\tmp_Imp")
        Else
            ' lösche den tmp Ordner, wenn Unterverzeichnis 

            delete_folder(dateipfad & "\tmp_Imp")
            System.Threading.Thread.Sleep(500)
            erstelle_dir(dateipfad & "\tmp_Imp")

        End If

        tmp_Ordner = dateipfad & "\tmp_Imp"


        ' A hidden TextBox collects the lines because speicher_TxTBox_in_Datei takes a TextBox; it
        ' is disposed right after saving.
        Dim TB_Such_Index_Temp As New TextBox
        TB_Such_Index_Temp.Visible = False
        TB_Such_Index_Temp.AppendText("Freq           RE              IM" & ControlChars.NewLine)

        ' This loop stops one index short of the last point: with UBound 100 it writes points 0 to
        ' 99, giving 100 lines after the header. The second export below covers 0 to 100.
        For index = 0 To UBound(ZNode.x_data_Node) - 1

            TB_Such_Index_Temp.AppendText(ZNode.x_data_Node(index).ToString + " " + ZNode.y_data_Node_RE(index).ToString + " " + ZNode.y_data_Node_IM(index).ToString + ControlChars.NewLine)

        Next


        speicher_TxTBox_in_Datei(tmp_Ordner & "\" & Dateiname_aus_Impedanz_Datei & ".txt", TB_Such_Index_Temp)
        TB_Such_Index_Temp.Dispose()


        ' Z_RE and Z_IM get the same upper bound as x_data_Node, so the RE and IM arrays of ZNode
        ' must be at least that long for the loop below.
        Dim Z_RE(UBound(ZNode.x_data_Node)), Z_IM(UBound(ZNode.x_data_Node)) As Double


        Dim TB_Such_Index As New TextBox


        TB_Such_Index.Visible = False

        ' Each value is turned into a string and back into Double by implicit conversion. The line
        ' uses the text property of the frequency entry, two-space separators and no header.
        For index = 0 To UBound(ZNode.x_data_Node)
            Z_IM(index) = ZNode.y_data_Node_IM(index).ToString
            Z_RE(index) = ZNode.y_data_Node_RE(index).ToString

            TB_Such_Index.AppendText(ZNode.x_data_Node(index).text & "  " & Z_RE(index) & "  " & Z_IM(index) & ControlChars.NewLine)


        Next


        ' The second file has a fixed name, so each run writes the same file into the folder just
        ' recreated.
        speicher_TxTBox_in_Datei(tmp_Ordner & "\" & "Zwischen_RL_TEST_new" & ".txt", TB_Such_Index)
        TB_Such_Index.Dispose()


#Region "********************** RL Calc *********************************"

    End Sub

#End Region

#End Region

#Region "Radius Eingabe"
    ''' <summary>
    ''' Checks the outer radius box when it loses focus but does not store it; values reach the node
    ''' only through Impedanz_Preview_der_F_Punkte. Commas are not swapped for dots here, unlike in
    ''' that method.
    ''' </summary>
    Private Sub Induktor_Outer_radius_TextBox_1_LostFocus(sender As Object, e As EventArgs) Handles Induktor_Outer_radius_TextBox_1.LostFocus

        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
            Modelle__TextBox_Status.Text = "error, no data node found"

            Nachricht_short_text_Modelle = "error, no data node found"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If

        If IsNumeric(Induktor_Outer_radius_TextBox_1.Text) = False Then
            Modelle__TextBox_Status.Text = "error, in outer radius"

            Nachricht_short_text_Modelle = "error, in outer radius"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            ' The box is reset to the radius stored on the node, which is why the node check has
            ' to come before the number check.
            Induktor_Outer_radius_TextBox_1.Text = aktueller_Node_nach_Maus_click_auf_TreeView.Modell_Kern_Radius_aussen

            Exit Sub
        End If

        Modelle__TextBox_Status.Text = "click:  'preview for impedance button' for save and update data"

        Nachricht_short_text_Modelle = "click:  'preview for impedance button' for save and update data"
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

    End Sub


    ''' <summary>
    ''' Enter runs the full preview, which swaps commas, validates all four boxes and writes them to
    ''' the node.
    ''' </summary>
    Private Sub Induktor_Outer_radius_TextBox_1_KeyUp(sender As Object, e As KeyEventArgs) Handles Induktor_Outer_radius_TextBox_1.KeyUp
        If e.KeyCode = Keys.Enter Then

            Impedanz_Preview_der_F_Punkte()

        End If
    End Sub


    ''' <summary>
    ''' Same checks as for the outer radius; bad input is replaced by Modell_Kern_Radius_innen from
    ''' the node.
    ''' </summary>
    Private Sub Induktor_Inner_radius_TextBox_1_LostFocus(sender As Object, e As EventArgs) Handles Induktor_Inner_radius_TextBox_1.LostFocus

        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
            Modelle__TextBox_Status.Text = "error, no data node found"

            Nachricht_short_text_Modelle = "error, no data node found"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If

        If IsNumeric(Induktor_Inner_radius_TextBox_1.Text) = False Then
            Modelle__TextBox_Status.Text = "error, in inner radius"

            Nachricht_short_text_Modelle = "error, in inner radius"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Induktor_Inner_radius_TextBox_1.Text = aktueller_Node_nach_Maus_click_auf_TreeView.Modell_Kern_Radius_innen

            Exit Sub
        End If

        Modelle__TextBox_Status.Text = "click:  'preview for impedance button' for save and update data"

        Nachricht_short_text_Modelle = "click:  'preview for impedance button' for save and update data"
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

    End Sub


    ''' <summary>
    ''' Enter runs the full preview for all four boxes.
    ''' </summary>
    Private Sub Induktor_Inner_radius_TextBox_1_KeyUp(sender As Object, e As KeyEventArgs) Handles Induktor_Inner_radius_TextBox_1.KeyUp
        If e.KeyCode = Keys.Enter Then

            Impedanz_Preview_der_F_Punkte()

        End If
    End Sub


    ''' <summary>
    ''' Same checks as for the radii; bad input is replaced by Modell_Kern_Laenge from the node.
    ''' </summary>
    Private Sub Induktor_Core_Lenght_TextBox_1_LostFocus(sender As Object, e As EventArgs) Handles Induktor_Core_Lenght_TextBox_1.LostFocus

        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
            Modelle__TextBox_Status.Text = "error, no data node found"

            Nachricht_short_text_Modelle = "error, no data node found"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If

        If IsNumeric(Induktor_Core_Lenght_TextBox_1.Text) = False Then
            Modelle__TextBox_Status.Text = "error, in core lenght"

            Nachricht_short_text_Modelle = "error, in core lenght"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Induktor_Core_Lenght_TextBox_1.Text = aktueller_Node_nach_Maus_click_auf_TreeView.Modell_Kern_Laenge

            Exit Sub
        End If

        Modelle__TextBox_Status.Text = "click:  'preview for impedance button' for save and update data"

        Nachricht_short_text_Modelle = "click:  'preview for impedance button' for save and update data"
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

    End Sub


    ''' <summary>
    ''' Enter runs the full preview for all four boxes.
    ''' </summary>
    Private Sub Induktor_Core_Lenght_TextBox_1_KeyUp(sender As Object, e As KeyEventArgs) Handles Induktor_Core_Lenght_TextBox_1.KeyUp
        If e.KeyCode = Keys.Enter Then

            Impedanz_Preview_der_F_Punkte()

        End If
    End Sub


    ''' <summary>
    ''' Same checks as for the other boxes; bad input is replaced by Modell_Kern_Wire_Anzahl from
    ''' the node.
    ''' </summary>
    Private Sub Induktor_number_of_Wire_TextBox_1_LostFocus(sender As Object, e As EventArgs) Handles Induktor_number_of_Wire_TextBox_1.LostFocus
        If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
            Modelle__TextBox_Status.Text = "error, no data node found"

            Nachricht_short_text_Modelle = "error, no data node found"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Exit Sub
        End If

        If IsNumeric(Induktor_number_of_Wire_TextBox_1.Text) = False Then
            Modelle__TextBox_Status.Text = "error, in number of wire"

            Nachricht_short_text_Modelle = "error, in number of wire"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Induktor_number_of_Wire_TextBox_1.Text = aktueller_Node_nach_Maus_click_auf_TreeView.Modell_Kern_Wire_Anzahl

            Exit Sub
        End If

        Modelle__TextBox_Status.Text = "click:  'preview for impedance button' for save and update data"

        Nachricht_short_text_Modelle = "click:  'preview for impedance button' for save and update data"
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

    End Sub


    ''' <summary>
    ''' Enter runs the full preview for all four boxes.
    ''' </summary>
    Private Sub Induktor_number_of_Wire_TextBox_1_KeyUp(sender As Object, e As KeyEventArgs) Handles Induktor_number_of_Wire_TextBox_1.KeyUp
        If e.KeyCode = Keys.Enter Then

            Impedanz_Preview_der_F_Punkte()

        End If
    End Sub


    ''' <summary>
    ''' Saves the single IGBT model to a .cir file chosen in the save dialog. The cleaned text of
    ''' TextBox_IGBT_name is offered as the file name and also passed on as the model name.
    ''' </summary>
    Private Sub IGBT_save_single_IGBT_Model_Click(sender As Object, e As EventArgs) Handles IGBT_save_single_IGBT_Model.Click

        Dim Dateiname_aus_Diode As String = Modul_Datei_Operation.CleanFilename(TextBox_IGBT_name.Text, "")

        SaveFileDialog_Diode.FileName = Dateiname_aus_Diode
        SaveFileDialog_Diode.Filter = "cir file (*.cir)|*.cir"

        ' wichtig, sonst Absturz, durch SpeicherpfadWechsel
        SaveFileDialog_Diode.RestoreDirectory = True

        If SaveFileDialog_Diode.ShowDialog() = Windows.Forms.DialogResult.OK Then

            IGBT_Single_Model(SaveFileDialog_Diode.FileName, Dateiname_aus_Diode)
        End If

    End Sub

    ''' <summary>
    ''' Writes the single IGBT model and then the six-switch bridge into the same .cir file.
    ''' </summary>
    Private Sub IGBT_save_6x_Bruecke_IGBT_Model_Click(sender As Object, e As EventArgs) Handles IGBT_save_6x_Bruecke_IGBT_Model.Click

        Dim Dateiname_aus_Diode As String = Modul_Datei_Operation.CleanFilename(TextBox_IGBT_name.Text, "")

        SaveFileDialog_Diode.FileName = Dateiname_aus_Diode
        SaveFileDialog_Diode.Filter = "cir file (*.cir)|*.cir"

        ' wichtig, sonst Absturz, durch SpeicherpfadWechsel
        SaveFileDialog_Diode.RestoreDirectory = True

        If SaveFileDialog_Diode.ShowDialog() = Windows.Forms.DialogResult.OK Then

            IGBT_Single_Model(SaveFileDialog_Diode.FileName, Dateiname_aus_Diode)
            ' This call must come second: IGBT_6x_Model reads the file back with ReadAllText,
            ' which throws when the file does not exist yet.
            IGBT_6x_Model(SaveFileDialog_Diode.FileName, Dateiname_aus_Diode)
        End If

    End Sub

    ''' <summary>
    ''' Adds to the file the single model was just written to a three-phase bridge of six instances
    ''' of it (pin order C G E): the high side of each phase from P to its output U, V or W, the low
    ''' side from that output to N. Each IGBT has its own gate pin G1 to G6.
    ''' </summary>
    Public Sub IGBT_6x_Model(path_for_Lib As String, IGBT_Datei_Name As String)

        ' The existing file text is loaded into the results box first, so the appended bridge
        ' follows the single model when the box is saved back to the same path.
        TextBox_IGBT_Results.Text = IO.File.ReadAllText(path_for_Lib)
        TextBox_IGBT_Results.AppendText("* Pin order : P N U V W G1 G2 G3 G4 G5 G6" & vbCrLf)
        ' The subcircuit is named after the model with _6x appended, and its pin list matches the
        ' pin-order line written just before it.
        TextBox_IGBT_Results.AppendText(".SUBCKT " & IGBT_Datei_Name & "_6x P N U V W G1 G2 G3 G4 G5 G6" & vbCrLf)
        For Phase As Integer = 0 To 2
            ' Example for Phase 1: the output is V, the high-side line is X3 P G3 V and the model
            ' name, and the low-side line is X4 V G4 N and the model name. Instance and gate
            ' numbers thus run 1 to 6 across the three phases.
            Dim Ausgang As String = "UVW".Substring(Phase, 1)
            TextBox_IGBT_Results.AppendText("X" & (2 * Phase + 1) & " P G" & (2 * Phase + 1) & " " & Ausgang & " " & IGBT_Datei_Name & vbCrLf)
            TextBox_IGBT_Results.AppendText("X" & (2 * Phase + 2) & " " & Ausgang & " G" & (2 * Phase + 2) & " N " & IGBT_Datei_Name & vbCrLf)
        Next
        TextBox_IGBT_Results.AppendText(".ENDS" & vbCrLf)
        speicher_TxTBox_in_Datei(path_for_Lib, TextBox_IGBT_Results)

    End Sub


#End Region


End Class
