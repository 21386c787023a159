' Turns measured capacitor data held in tree nodes into model results: a fit (PEDA or polynomial),
' a SPICE charge look-up table, or a current-controlled point list. The Spice-model button handler
' checks that exactly one "orginal Daten" capacitor node is selected and chooses the method from
' the combo box index. It then hands that node to a fitting or look-up routine. The look-up
' routines build a text expression and pass it to Erzeuge_Unterknoten_Kondensator_Ergebnis, which
' hangs a coloured child node under the data node's parent and redraws the plot. Shared form state
' such as aktueller_Node_Kondensator and the Nachricht_* message fields ties the steps together.
Imports System.Drawing.Drawing2D
Imports System.Numerics.Complex
Imports System.Math
Imports System.IO
Imports Microsoft.VisualBasic.Logging

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton7_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Suche_Induktor_Kern.ShowDialog()
    End Sub
    ''' <summary>
    ''' Loads each file path found by the search dialog into the tree, passing the three size
    ''' strings DA, DI and H along with every file. The array may be longer than the number of hits,
    ''' so the first Nothing entry ends the loop.
    ''' </summary>
    Sub Nehme_Daten_aus_der_Suche_und_schreibe_in_tree(ByVal Pfade_der_Daten() As String, ByVal DA As String, ByVal DI As String, ByVal H As String)
        For i = 0 To UBound(Pfade_der_Daten)
            If IsNothing(Pfade_der_Daten(i)) Then
                Exit For
            End If
            Dim Dateiname As String = Pfade_der_Daten(i)
            Dim ll_lines As String()
            ' If a file cannot be read, the user sees a dialog and a message-list entry with
            ' symbol 5. Exit For then stops the whole batch, so later paths are not loaded either.
            Try
                ll_lines = System.IO.File.ReadAllLines(Dateiname)
            Catch ex As Exception
                MessageBox.Show("Datei konnte nicht geöffnet werden", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Nachricht_short_text_Modelle = "error, can't open datenfile: " + System.IO.Path.GetFileNameWithoutExtension(Dateiname)
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                Nachricht_symbol_Modelle = 5
                Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                Exit For
            End Try
            ' The file name without its extension becomes the display text handed to the tree
            ' loader.
            Dim Modelle_parameter_Text As String = System.IO.Path.GetFileNameWithoutExtension(Dateiname)
            Dim no_complex_data As String = "no"
            Lese_Daten_Mu_RE_Mu_IM_in_den_Tree(ll_lines, Modelle_parameter_Text, no_complex_data, True, DA, DI, H)
            ' If no_complex_data no longer holds "no" after the loader returns, its text is shown
            ' together with the file name as an error.
            If no_complex_data <> "no" Then MessageBox.Show(Modelle_parameter_Text & " : " & no_complex_data, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Next
    End Sub

    Private Sub Kondensator_Fit__TextBox_Daten_out_TextChanged(sender As Object, e As EventArgs) Handles Kondensator_Fit__TextBox_Daten_out.TextChanged

    End Sub

    Private Sub TabPage_Spice_Model_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Lists the node's points as "x,y," pairs in TextBox8, but only while a current capacitor node
    ''' exists. The loop stops one short of the upper bound, so the last point is never written. For
    ''' x = 1,2,3 and y = 10,20,30 the box reads "1,10,2,20,".
    ''' </summary>
    Sub Erstelle_look_up_table(ByVal n As My_Modelle_Node, ByVal daten_spiegeln As Boolean)
        Modelle_Kondensator_TextBox8.Clear()
        Modelle_Kondensator_TextBox8.Visible = True
        If IsNothing(aktueller_Node_Kondensator) = False Then
            Dim x_data_neu As Array = n.Modelle_x_data_Node
            Dim y1_data_neu As Array = n.Modelle_y1_data_Node
            For i = 0 To UBound(x_data_neu) - 1
                Dim x_data1 As Decimal = x_data_neu(i)
                Dim x_data2 As Decimal = x_data_neu(i + 1)
                Dim y_data1 As Decimal = y1_data_neu(i)
                Dim y_data2 As Decimal = y1_data_neu(i + 1)

                Modelle_Kondensator_TextBox8.AppendText(x_data_neu(i) & "," & y1_data_neu(i) & ",")
            Next
        End If
    End Sub

    Private Sub Kondensator_Spice_Model_Erstellen_Click(sender As Object, e As EventArgs) Handles Kondensator_Spice_Model_Erstellen_old.Click


        ' Clears earlier messages so that only the results of this run are listed.
        delete_Modelle_Nachrichtenfenster()

        ' 4 mal TreeView_modelle_Parameter.Nodes(0).Nodes checken
        ' Welcher Node ist selektiert ?
        Dim aktueller_Node_Kondensator_1 = aktueller_Node_Kondensator
        aktueller_Node_Kondensator_1 = aktueller_Node_Kondensator
        Dim Node_text As String = ""
        ' The node must have a data type containing "Capacitor", sit at tree level 2 and be titled
        ' "orginal Daten". Every failing branch leads to the same generic message; Node_text only
        ' decides whether to stop.
        If InStr(aktueller_Node_Kondensator_1.Modelle_Daten_Typ, "Capacitor") <> 0 Then
            If aktueller_Node_Kondensator_1.Level = 2 Then
                If aktueller_Node_Kondensator_1.Text = "orginal Daten" Then
                    Node_text = ""
                Else
                    Node_text = "please, select orinial data for capacitor !"
                End If
            Else
                Node_text = "no data for capacitor select !"
            End If
        Else
            Node_text = "no data for capacitor select !"
        End If
        If Node_text <> "" Then
            Nachricht_short_text_Modelle = "error, please select data for solver"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If

        ' The array starts with one empty slot. If the slot is still Nothing after searching every
        ' child of the root, nothing was selected.
        Dim Selektierte_Knoten(0) As My_Modelle_Node
        Selektierte_Knoten(0) = Nothing
        If TreeView_Modelle_parameter.Nodes(0).Nodes.Count >= 1 Then
            For Each Node As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(0).Nodes
                Suche_alle_Selektierten_Knoten_Modelle(Node, Selektierte_Knoten)
            Next
        End If

        If Selektierte_Knoten(0) Is Nothing Then
            Nachricht_short_text_Modelle = "no data selected"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If
        ' Stops when the collected array's upper bound is above 1, meaning the search reported
        ' several selected nodes.
        If UBound(Selektierte_Knoten) > 1 Then
            Nachricht_short_text_Modelle = "please select one data for solver, no multiselect !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If
        'frage ob sie start count mit 1e-09 starten dann checkbox checkbox1
        Dim daten_start_bei_1e_09 As Boolean = False
        ' Looks for a negative x value among all points except the last. If one is found, the
        ' mirror checkbox is disabled and cleared, so mirroring cannot be used for that data.
        Dim x_Werte As Decimal() = aktueller_Node_Kondensator_1.Modelle_x_data_Node
        For k = 0 To UBound(x_Werte) - 1
            If x_Werte(k) < 0 Then

                daten_start_bei_1e_09 = True

                Exit For
            End If
        Next
        If daten_start_bei_1e_09 Then
            Kondensator_Fit_CheckBox1.Enabled = False
            Kondensator_Fit_CheckBox1.Checked = False
        Else
            Kondensator_Fit_CheckBox1.Enabled = True
        End If
        If aktueller_Node_Kondensator_1.Text <> "orginal Daten" Then
            Nachricht_short_text_Modelle = "please select orginal data for solver !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If
        ' The combo index picks the method: 0 is the PEDA fit, 1 the polynomial fit, 2 the look-up
        ' table and 3 the look-up with current source. When nothing is selected (-1), no case
        ' runs, but the panel is still hidden below.
        Dim i As Integer = Modelle_Kondensator_welche_Art_neu.SelectedIndex

        Select Case i
            Case 0

                Modelle__TextBox_Status.Clear()

                Kondensator_Fit__TextBox_Daten_out.Clear()
                Modelle_Kondensator_TextBox12.Clear()

                Dim test As Decimal = aktueller_Node_Kondensator_1.Modelle_x_data_Node(UBound(aktueller_Node_Kondensator_1.Modelle_x_data_Node))

                ' Writes every point as "x<TAB>y" on its own line. This text is the input for the
                ' optional mirroring and is copied to the output box.
                For j = 0 To UBound(aktueller_Node_Kondensator_1.Modelle_x_data_Node)
                    Modelle_Kondensator_TextBox12.AppendText(aktueller_Node_Kondensator_1.Modelle_x_data_Node(j).ToString & vbTab & aktueller_Node_Kondensator_1.Modelle_y1_data_Node(j).ToString & vbNewLine)
                Next

                Kondensator_Fit__TextBox_Daten_out.Text = Modelle_Kondensator_TextBox12.Text
                '################## kleine pause#########################
                System.Threading.Thread.Sleep(200)
                ' When mirroring is checked, the output box gets the mirrored text built from
                ' TextBox12. Otherwise it keeps the unmirrored copy. A symbol-2 message records
                ' which path was taken.
                If Kondensator_Fit_CheckBox1.Checked = True Then
                    Nachricht_short_text_Modelle = "mirror data .. ok"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 2
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

                    Modelle__TextBox_Status.AppendText("Daten wurden gespiegelt...." & vbNewLine)

                    Kondensator_Fit__TextBox_Daten_out.Text = Spiegel_Daten_aus_Textbox(Modelle_Kondensator_TextBox12)
                Else
                    Nachricht_short_text_Modelle = "mirror data .. not ok"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 2
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

                    Modelle__TextBox_Status.AppendText("Daten wurden nicht gespiegelt...." & vbNewLine)

                    Kondensator_Fit__TextBox_Daten_out.Text = Modelle_Kondensator_TextBox12.Text
                End If

                ' The flag is reset before the call, so only an error raised during this PEDA_Fit
                ' run makes the handler leave early. In that case the panel stays visible.
                Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = False
                PEDA_Fit(aktueller_Node_Kondensator_1)
                If Kondensator_Fit_Solver_Fehler_wurde_ausgelöst Then
                    Label_Modelle_Status.Visible = False
                    ProgressBar_Modelle_Status.Visible = False
                    Exit Sub
                End If
            Case 1


                ' Mirroring is not offered for the polynomial fit, so the checkbox is disabled and
                ' cleared before fitting.
                Kondensator_Fit_CheckBox1.Enabled = False
                Kondensator_Fit_CheckBox1.Checked = False

                Suche_Funktion_Polynom(aktueller_Node_Kondensator_1)
            Case 2
                'per Lookup 
                ' hier wird die formel erstellt und der Unterknoten beider zeichen gemacht
                Suche_Funktion_Look_up_table(aktueller_Node_Kondensator_1)
            Case 3
                Suche_Funktion_Look_up_table_mit_Stromquelle(aktueller_Node_Kondensator_1)
        End Select


        ' Runs after any method that did not exit early. It hides the panel and moves focus back
        ' to TextBox1.
        Kondensator_Panel.Visible = False
        Modelle_Kondensator_TextBox1.Select()

    End Sub

    ''' <summary>
    ''' Creates the result child node for a fit or look-up and adds it to the current capacitor
    ''' node's parent. The unique name is checked against New_node.Parent, so callers pass the
    ''' current node itself. Knoten_art selects the text, tag and Modelle_Fitting_Typ. If it matches
    ''' no case, the node keeps empty text and type but still receives the data, colours and parent.
    ''' </summary>
    Sub Erzeuge_Unterknoten_Kondensator_Ergebnis(ByVal Modelle_Fitting_Koeffizienten As Array, ByVal X_Fit_Daten() As Double, y_Fit_Daten() As Double, ByVal Knoten_art As String, ByVal New_node As My_Modelle_Node, ByVal Modelle_Fitting_String_Kondensator As String, ByVal Modelle_Fitting_String_Kondensator_Anzahl_der_Koeffizienten As String)

        Dim between As String = ""

        between = CleanFilename(New_node.Text, "")
        between = Prüfe_Knoten_Name(New_node.Parent, between)





        ' The parent's child count, taken before adding, becomes the line-style index. With three
        ' existing children the new node uses entry 3 of the colour, thickness and style arrays.
        Dim i As Integer = New_node.Parent.Nodes.Count
        ' Removes the selection look from every root node, so that the new node, which gets the
        ' selected colours, is the only one highlighted.
        For Each knoten As My_Modelle_Node In TreeView_Modelle_parameter.Nodes
            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(knoten)
            knoten.BackColor = Color.White
            knoten.ForeColor = Color.Black
        Next
        TreeView_Modelle_parameter.SelectedNode = Nothing
        Dim Farben_Index As Integer = i

        Dim My_Modelle_Node_new As New My_Modelle_Node
        Select Case Knoten_art
            Case "Peda Fit"
                My_Modelle_Node_new.Text = "PEDA Fit 4 koeffizienten"
                ' Prüfe_Knoten_Name adjusts the proposed text against the siblings under the same
                ' parent, so repeated runs do not produce clashing names.
                My_Modelle_Node_new.Text = Prüfe_Knoten_Name(New_node.Parent, My_Modelle_Node_new.Text)
                My_Modelle_Node_new.Name = "Unterknoten_0_x"
                My_Modelle_Node_new.Tag = "PEDA Fit aus " & aktueller_Node_Kondensator.Text
                My_Modelle_Node_new.Modelle_Fitting_Typ = "PEDA Fit"
                My_Modelle_Node_new.Modelle_Fitting_Koeffizienten = Modelle_Fitting_Koeffizienten
                My_Modelle_Node_new.Modelle_Fitting_String_Kondensator = Modelle_Fitting_String_Kondensator

            Case "Poly Fit"
                My_Modelle_Node_new.Text = "Poly Fit " & Modelle_Fitting_String_Kondensator_Anzahl_der_Koeffizienten & " koeffizienten"
                My_Modelle_Node_new.Text = Prüfe_Knoten_Name(New_node.Parent, My_Modelle_Node_new.Text)
                My_Modelle_Node_new.Name = "Unterknoten_0_x"
                My_Modelle_Node_new.Tag = "Poly Fit aus " & aktueller_Node_Kondensator.Text
                My_Modelle_Node_new.Modelle_Fitting_Typ = "Poly Fit"
                My_Modelle_Node_new.Modelle_Fitting_Koeffizienten = Modelle_Fitting_Koeffizienten
                My_Modelle_Node_new.Modelle_Fitting_String_Kondensator = Modelle_Fitting_String_Kondensator

            Case "Look up"
                My_Modelle_Node_new.Text = "Look up"
                My_Modelle_Node_new.Text = Prüfe_Knoten_Name(New_node.Parent, My_Modelle_Node_new.Text)
                My_Modelle_Node_new.Name = "Unterknoten_0_x"
                My_Modelle_Node_new.Tag = "Look up " & aktueller_Node_Kondensator.Text
                My_Modelle_Node_new.Modelle_Fitting_Typ = "Look up"
                My_Modelle_Node_new.Modelle_Fitting_Koeffizienten = Modelle_Fitting_Koeffizienten
                My_Modelle_Node_new.Modelle_Fitting_String_Kondensator = Modelle_Fitting_String_Kondensator

            Case "Look up mit Strom"
                My_Modelle_Node_new.Text = "Look up current control"
                My_Modelle_Node_new.Text = Prüfe_Knoten_Name(New_node.Parent, My_Modelle_Node_new.Text)
                My_Modelle_Node_new.Name = "Unterknoten_0_x"
                My_Modelle_Node_new.Tag = "Look up current control " & aktueller_Node_Kondensator.Text
                ' The stored type is "Look up current control", not the Knoten_art key "Look up
                ' mit Strom". Code that reads Modelle_Fitting_Typ must use this text.
                My_Modelle_Node_new.Modelle_Fitting_Typ = "Look up current control"
                My_Modelle_Node_new.Modelle_Fitting_Koeffizienten = Modelle_Fitting_Koeffizienten
                My_Modelle_Node_new.Modelle_Fitting_String_Kondensator = Modelle_Fitting_String_Kondensator

        End Select
        My_Modelle_Node_new.Modelle_x_data_Node = X_Fit_Daten
        My_Modelle_Node_new.Modelle_y1_data_Node = y_Fit_Daten

        ' The index wraps to 0 only when it passes the colour array's bound. The thickness and
        ' style arrays are indexed the same way, so they must be at least as long as the colour
        ' array.
        If Farben_Index > UBound(Linien_Farben_Modelle) Then
            Farben_Index = 0
        End If
        My_Modelle_Node_new.Modelle_data_Node_Strich_Farbe = Linien_Farben_Modelle(Farben_Index)
        My_Modelle_Node_new.Modelle_data_Node_Strich_Dicke = Linien_Dicke_Modelle(Farben_Index)
        My_Modelle_Node_new.Modelle_data_Node_Strich_Art = Linien_Art_Modelle(Farben_Index)
        My_Modelle_Node_new.BackColor = Knoten_Selektiert_Back_Farbe
        My_Modelle_Node_new.ForeColor = Knoten_Selektiert_Fore_Farbe
        My_Modelle_Node_new.Modelle_Daten_Typ = "Capacitor_UnterKnoten_Daten"
        aktueller_Node_Kondensator.Parent.Nodes.Add(My_Modelle_Node_new)
        TreeView_Modelle_parameter.Nodes(0).Expand()
        ' Passing False redraws the capacitor plot without drawing every child node of the
        ' capacitor.
        zeichne_alle_Unterknoten_bei_einem_Kondensator = False
        Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)
    End Sub

    ''' <summary>
    ''' First disables all method-specific options, then re-enables only the ones for the chosen
    ''' method. The pre-fit checkbox belongs to PEDA (0); TextBox2 and CheckBox2 belong to the
    ''' polynomial fit (1). The look-up methods (2, 3) leave all three disabled.
    ''' </summary>
    Private Sub Modelle_Kondensator_welche_Art_neu_SelectedValueChanged(sender As Object, e As EventArgs) Handles Modelle_Kondensator_welche_Art_neu.SelectedValueChanged
        Kondensator_Pre_Fit_CheckBox1_neu.Enabled = False
        Modelle_Kondensator_TextBox2.Enabled = False
        Modelle_Kondensator_CheckBox2.Enabled = False

        Select Case Modelle_Kondensator_welche_Art_neu.SelectedIndex
            Case 0
                Kondensator_Pre_Fit_CheckBox1_neu.Enabled = True
            Case 1
                Modelle_Kondensator_TextBox2.Enabled = True
                Modelle_Kondensator_CheckBox2.Enabled = True
            Case 2

            Case 3

        End Select
    End Sub

    ''' <summary>
    ''' Copies the node's points into Double arrays and encodes them as a SPICE charge expression: Q
    ''' equals x times a piecewise table of (x, y) pairs. The y array is sized from the x array's
    ''' bound, so the y data must have at least as many points.
    ''' </summary>
    Sub Suche_Funktion_Look_up_table(ByVal Node_mit_Daten As My_Modelle_Node)
        If IsNothing(Node_mit_Daten) Then Exit Sub
        Modelle_Kondensator_TextBox8.Clear()
        Dim x_Fit_array(UBound(Node_mit_Daten.Modelle_x_data_Node) - 0) As Double
        Dim y_Fit_array(UBound(Node_mit_Daten.Modelle_x_data_Node) - 0) As Double
        For j = 0 To UBound(Node_mit_Daten.Modelle_x_data_Node)
            x_Fit_array(j) = Node_mit_Daten.Modelle_x_data_Node(j)

            y_Fit_array(j) = Node_mit_Daten.Modelle_y1_data_Node(j)


        Next

        ' Each segment writes both of its points. For x = 1,2,3,4 and y = 10,20,30,40 the result
        ' is "Q=x*table(x,1,10,2,20,2,20,3,30,3,30,4,40)".
        Dim Spice_String As String = "Q=x*table(x,"
        Dim i As Integer

        ' The first and middle segments end with a comma and the last segment does not, which
        ' keeps the argument list well formed. With a single point the loop does not run and the
        ' table holds only "x,".
        For i = 0 To UBound(x_Fit_array) - 1
            Select Case i
                Case 0
                    Spice_String &= x_Fit_array(i) & "," & y_Fit_array(i) & "," & x_Fit_array(i + 1) & "," & y_Fit_array(i + 1) & ","
                Case Is < UBound(x_Fit_array) - 1
                    Spice_String &= x_Fit_array(i) & "," & y_Fit_array(i) & "," & x_Fit_array(i + 1) & "," & y_Fit_array(i + 1) & ","
                Case Else
                    Spice_String &= x_Fit_array(i) & "," & y_Fit_array(i) & "," & x_Fit_array(i + 1) & "," & y_Fit_array(i + 1)
            End Select
        Next
        Spice_String &= ")"

        Dim my_Infostring As String = Spice_String
        Dim Koeffizienten() As Array
        ' No coefficients exist for a look-up, so an empty coefficient array and a count of "0"
        ' are passed. The expression travels as the fitting string.
        Erzeuge_Unterknoten_Kondensator_Ergebnis(Koeffizienten, x_Fit_array, y_Fit_array, "Look up", Node_mit_Daten, my_Infostring, "0")
    End Sub
    ''' <summary>
    ''' Builds a plain point list instead of a SPICE expression. Each point is written as "x y", and
    ''' pairs are separated by commas with none after the last: x = 1,2 and y = 10,20 give "1 10,2
    ''' 20". The result node is created with the "Look up mit Strom" kind.
    ''' </summary>
    Sub Suche_Funktion_Look_up_table_mit_Stromquelle(ByVal Node_mit_Daten As My_Modelle_Node)
        If IsNothing(Node_mit_Daten) Then Exit Sub
        Modelle_Kondensator_TextBox8.Clear()
        Dim x_Fit_array(UBound(Node_mit_Daten.Modelle_x_data_Node) - 0) As Double
        Dim y_Fit_array(UBound(Node_mit_Daten.Modelle_x_data_Node) - 0) As Double
        For j = 0 To UBound(Node_mit_Daten.Modelle_x_data_Node)
            x_Fit_array(j) = Node_mit_Daten.Modelle_x_data_Node(j)

            y_Fit_array(j) = Node_mit_Daten.Modelle_y1_data_Node(j)


        Next

        Dim Spice_String As String = ""
        Dim i As Integer

        ' Unlike the charge table, this loop includes the last index and writes each point exactly
        ' once, not once per segment.
        For i = 0 To UBound(x_Fit_array)

            Select Case i
                Case Is < UBound(x_Fit_array)
                    Spice_String &= x_Fit_array(i) & " " & y_Fit_array(i) & ","
                Case Else
                    Spice_String &= x_Fit_array(i) & " " & y_Fit_array(i)
            End Select
        Next

        Dim Spice_String1 As String = ""

        Spice_String1 = Spice_String & ""


        Dim my_Infostring As String = Spice_String1
        Dim Koeffizienten() As Array
        Erzeuge_Unterknoten_Kondensator_Ergebnis(Koeffizienten, x_Fit_array, y_Fit_array, "Look up mit Strom", Node_mit_Daten, my_Infostring, "0")
    End Sub

    ''' <summary>
    ''' Opens the shared message window with the capacitor solver settings. The mode string is set
    ''' first so the window knows which content it is showing.
    ''' </summary>
    Private Sub Button7_Click_1(sender As Object, e As EventArgs) Handles Button7.Click
        Welche_Meldung_fuer_Modelle = ("Kondensator_Solver_Settings")
        ' If the window is already open, it is only raised and kept on top. Otherwise it is sized
        ' to 330 by 280, filled with the solver panel, titled and shown.
        If Modelle_Melde_Fenster.Visible Then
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


End Class
