' Draws capacitor C(U) curves for tree nodes and checks the inputs before a capacitor fit, reading
' everything from the form's text boxes, check boxes and parameter tree.
' Darstellung_der_kondensatordaten first normalises the U and C ranges and draws the axes. It then
' gathers nodes, either all children of aktueller_Node_Kondensator or the tree's selected nodes,
' and plots each node's stored data or a curve computed from its fit coefficients before filling
' the legend. start_Kondensator_Fitting runs a chain of checks on the selected data node and hides
' the status label and marquee bar again on every exit path. The other members toggle panel
' controls, delete a clicked node and cut decimal digits from a number string.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "  Kondesator------------------------------------------------------------------------------------------------------------------------------------ "


    ''' <summary>
    ''' Draws onto Pic_Box only when all four range boxes hold numeric text; otherwise it returns
    ''' without drawing and leaves the legend hidden. zeichne_alle_Unterknoten_bei_einem_Kondensator
    ''' chooses between plotting every child of aktueller_Node_Kondensator and plotting only the
    ''' tree's selected nodes.
    ''' </summary>
    Public Sub Darstellung_der_kondensatordaten(ByVal Pic_Box As PictureBox, ByVal zeichne_alle_Unterknoten_bei_einem_Kondensator As Boolean)

        ' The legend is hidden first and only shown again once at least one curve has gone through
        ' the drawing loop, so a stale legend never stays beside an empty chart.
        PictureBox_Modelle_Legende_Kondensator.Visible = False

        ' Both axes stay linear here; the same two flags go to the axis drawing and to every
        ' curve, so axes and data always use the same scaling.
        Dim x_Achse_in_log_Darstellung As Boolean = False
        Dim y_Achse_in_log_Darstellung As Boolean = False


        If Not IsNothing(Modelle_Kondensator_U_max_TextBox4.Text) Then
            If Modelle_Kondensator_U_max_TextBox4.Text <> "" Then
                Dim U_max As Double
                Dim U_min As Double
                Dim c_max As Double
                Dim c_min As Double

                ' The converted text is written back into the box, so what the user sees is the
                ' same value that IsNumeric and CDbl test next; if the conversion does not give
                ' numeric text, nothing is drawn.
                Modelle_Kondensator_C_max_TextBox9.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Kondensator_C_max_TextBox9.Text)

                If IsNumeric(Modelle_Kondensator_C_max_TextBox9.Text) Then
                    Modelle_Kondensator_C_min_TextBox10.Text = wandle_text_mit_n_p_f_in_ENG(Modelle_Kondensator_C_min_TextBox10.Text)

                    If IsNumeric(Modelle_Kondensator_C_min_TextBox10.Text) Then
                        If IsNumeric(Modelle_Kondensator_U_max_TextBox4.Text) Then
                            If IsNumeric(Modelle_Kondensator_U_min_TextBox5.Text) Then
                                If Not (Modelle_Kondensator_U_min_TextBox5.Text = "" And Modelle_Kondensator_U_max_TextBox4.Text = "") Then

                                    TreeView_Modelle_parameter.Focus()
                                    ' An empty or reversed voltage range is replaced by a default.
                                    ' For example, U_min 50 and U_max 10 becomes -100 to 100 V,
                                    ' and the corrected text is written back to the boxes.
                                    If CDbl(Modelle_Kondensator_U_min_TextBox5.Text) >= CDbl(Modelle_Kondensator_U_max_TextBox4.Text) Then
                                        Modelle_Kondensator_U_min_TextBox5.Text = "-100"
                                        Modelle_Kondensator_U_max_TextBox4.Text = "100"
                                    End If

                                    ' These class-level fields keep the voltage range for other
                                    ' code of the form that reads them later.
                                    x_Achse_Start_Wert_S_Parameter = CDbl(Modelle_Kondensator_U_min_TextBox5.Text)
                                    x_Achse_Ende_Wert_S_Parameter = CDbl(Modelle_Kondensator_U_max_TextBox4.Text)

                                    ' The capacitance range gets the same treatment: when C_min >=
                                    ' C_max it is reset to 1e-6 to 100e-6 F, so the chart never
                                    ' has a zero or negative span.
                                    If CDbl(Modelle_Kondensator_C_min_TextBox10.Text) >= CDbl(Modelle_Kondensator_C_max_TextBox9.Text) Then
                                        Modelle_Kondensator_C_min_TextBox10.Text = "1e-6"
                                        Modelle_Kondensator_C_max_TextBox9.Text = "100e-6"
                                    End If

                                    ' The bounds are read after the corrections above, so the axes
                                    ' and the curves use the corrected ranges.
                                    U_max = CDbl(Modelle_Kondensator_U_max_TextBox4.Text)
                                    U_min = CDbl(Modelle_Kondensator_U_min_TextBox5.Text)
                                    c_max = CDbl(Modelle_Kondensator_C_max_TextBox9.Text)
                                    c_min = CDbl(Modelle_Kondensator_C_min_TextBox10.Text)
                                    Dim x() As Decimal = Nothing
                                    Dim y1() As Decimal = Nothing

                                    Dim Schriftart As New Font("Arial", 8)
                                    ' The four 50s are the margins passed to the axis drawing;
                                    ' zeichne_Chart_mit_Daten_X_Y gets the same margins and ranges
                                    ' below, so the curves line up with these axes.
                                    zeichne_Chart_mit_Koordinaten(Pic_Box, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung, U_min, U_max, c_min, c_max, "U[V]", "C[F]", Schriftart)
                                    Schriftart.Dispose()


                                    If Not IsNothing(aktueller_Node_Kondensator) Then

                                        ' The array starts with one empty slot. The fill loop
                                        ' below writes into the last slot and then grows the array
                                        ' by one, so n nodes give UBound n and a trailing empty
                                        ' slot.
                                        Dim nodes_array(0) As My_Modelle_Node
                                        nodes_array(0) = Nothing

                                        If zeichne_alle_Unterknoten_bei_einem_Kondensator = True Then

                                            Dim k As My_Modelle_Node
                                            For Each k In aktueller_Node_Kondensator.Nodes
                                                nodes_array(UBound(nodes_array)) = k
                                                ReDim Preserve nodes_array(UBound(nodes_array) + 1)
                                            Next

                                        Else

                                            'Den aktuell markierten Kondensator Einsprung     
                                            If TreeView_Modelle_parameter.Nodes.Count >= 1 Then ' Wenn Kinder verorgen sind


                                                Dim k As My_Modelle_Node
                                                ' Walks every root node and lets
                                                ' Suche_alle_Selektierten_Knoten_Modelle collect the
                                                ' selected nodes into nodes_array.
                                                For Each k In TreeView_Modelle_parameter.Nodes
                                                    Suche_alle_Selektierten_Knoten_Modelle(k, nodes_array)
                                                Next
                                            End If

                                        End If


                                        ' Nothing is drawn when no node was collected or when the
                                        ' first collected node is titled "Capacitor".
                                        If Not IsNothing(nodes_array(0)) Then
                                            If nodes_array(0).Text <> "Capacitor" Then

                                                Dim drawing_pen_von_punkt As New Pen(Color.Black, 4)
                                                ' The legend arrays end at UBound - 1, which leaves
                                                ' out the trailing empty slot of nodes_array.
                                                Dim drawing_string_array(UBound(nodes_array) - 1) As String
                                                Dim drawing_color_array(UBound(nodes_array) - 1) As Color

                                                Dim data_points_off As Boolean = False
                                                If ShowDataPointsToolStripMenuItem.Text = "data points off" Then
                                                    data_points_off = "True"
                                                End If


                                                For i = 0 To UBound(nodes_array) - 1
                                                    ' The loop stops at the first node whose parent text
                                                    ' is Nothing; later nodes are not drawn and their
                                                    ' legend entries stay empty.
                                                    If IsNothing(nodes_array(i).Parent.Text) Then
                                                        Exit For
                                                    End If

                                                    ' Colour, dash style and line width come from each
                                                    ' node's stored settings. The width is the stored
                                                    ' thickness plus one, so a thickness of 0 still
                                                    ' draws a 1-pixel line.
                                                    drawing_pen_von_punkt.Color = System.Drawing.ColorTranslator.FromWin32(nodes_array(i).Modelle_data_Node_Strich_Farbe)
                                                    drawing_pen_von_punkt.DashStyle = CType(nodes_array(i).Modelle_data_Node_Strich_Art, System.Drawing.Drawing2D.DashStyle)
                                                    drawing_pen_von_punkt.Width = nodes_array(i).Modelle_data_Node_Strich_Dicke + 1

                                                    drawing_string_array(i) = nodes_array(i).Text + "  ,  " + nodes_array(i).Parent.Text
                                                    drawing_color_array(i) = System.Drawing.ColorTranslator.FromWin32(nodes_array(i).Modelle_data_Node_Strich_Farbe)

                                                    ' Measured and look-up nodes are plotted from their
                                                    ' stored points as they are. y1 is sized by the x
                                                    ' array, so the y data must be at least as long as
                                                    ' the x data.
                                                    If nodes_array(i).Modelle_Fitting_Typ = "orginal Data" Or nodes_array(i).Modelle_Fitting_Typ = "Look up" Or nodes_array(i).Modelle_Fitting_Typ = "Look up current control" Then
                                                        ReDim x(UBound(nodes_array(i).Modelle_x_data_Node))
                                                        ReDim y1(UBound(nodes_array(i).Modelle_x_data_Node))

                                                        For k = 0 To UBound(nodes_array(i).Modelle_x_data_Node)
                                                            x(k) = nodes_array(i).Modelle_x_data_Node(k)
                                                            y1(k) = nodes_array(i).Modelle_y1_data_Node(k)
                                                        Next

                                                    Else

                                                        ' Fit nodes are evaluated on a grid instead. Indices
                                                        ' 0 to 1000 give 1001 points. For U from -100 to
                                                        ' 100, step_ is 0.2, so u runs -100, -99.8, … up to
                                                        ' about 100, with some rounding from the repeated
                                                        ' addition.
                                                        Dim Anzahl_der_Punkte As Integer = 1000

                                                        Dim zahl_u_min As Double = CDbl(Modelle_Kondensator_U_min_TextBox5.Text)
                                                        Dim step_ As Double = (CDbl(Modelle_Kondensator_U_max_TextBox4.Text) - zahl_u_min) / Anzahl_der_Punkte


                                                        Dim k As Integer
                                                        Dim u_ As Double = zahl_u_min
                                                        Dim u(Anzahl_der_Punkte) As Decimal
                                                        Dim c(Anzahl_der_Punkte) As Decimal
                                                        For k = 0 To Anzahl_der_Punkte
                                                            u(k) = CDec(u_)
                                                            ' c starts at zero, so a fit type that none of the
                                                            ' branches below recognises is drawn as a flat zero
                                                            ' line over the whole range.
                                                            c(k) = 0
                                                            u_ += step_
                                                        Next


                                                        ' Same model as "Kondensator Fit" below, with the
                                                        ' voltage shifted by the third coefficient c1, which
                                                        ' moves the curve's peak from U = 0 to U = -c1.
                                                        If nodes_array(i).Modelle_Fitting_Typ = "Kondensator Fit offset" Then

                                                            Dim a As Double
                                                            Dim b As Double
                                                            Dim c1 As Double

                                                            a = nodes_array(i).Modelle_Fitting_Koeffizienten(0)
                                                            b = nodes_array(i).Modelle_Fitting_Koeffizienten(1)
                                                            c1 = nodes_array(i).Modelle_Fitting_Koeffizienten(2)

                                                            Dim ep0 As Double = 8.85 * 10 ^ -12 'epsilon 0
                                                            Dim er As Double = nodes_array(i).Modelle_Fitting_Kondensator_Er ' epsilon relativ
                                                            ' P is the part of the permittivity above vacuum,
                                                            ' ep0·(er - 1); with er = 1, P is 0 and the curve is
                                                            ' the constant ep0·b/a.
                                                            Dim P As Double = ep0 * (er - 1)
                                                            Dim A3 As Double = nodes_array(i).Modelle_Fitting_Kondensator_a3

                                                            For k = 0 To Anzahl_der_Punkte

                                                                ' C = (ep0 + P/A3·tanh(A3·z)/z)·b/a with z = (u +
                                                                ' c1)/a. At z = 0 the quotient is undefined, so its
                                                                ' limit P is used instead. Large |z| makes the tanh
                                                                ' term tend to zero and C falls towards ep0·b/a.
                                                                c(k) = CDec((ep0 + If((CDbl(u(k)) + c1) / a = 0, P, P / A3 * Math.Tanh(A3 * (CDbl(u(k)) + c1) / a) / ((CDbl(u(k)) + c1) / a))) * b / a)
                                                            Next

                                                            x = u
                                                            y1 = c

                                                        End If


                                                        ' Unshifted tanh model. Coefficient 0 (a) scales the
                                                        ' voltage and coefficient 1 (b) scales the
                                                        ' capacitance; er and a3 come from separate node
                                                        ' fields.
                                                        If nodes_array(i).Modelle_Fitting_Typ = "Kondensator Fit" Then

                                                            Dim a As Double
                                                            Dim b As Double

                                                            a = nodes_array(i).Modelle_Fitting_Koeffizienten(0)
                                                            b = nodes_array(i).Modelle_Fitting_Koeffizienten(1)

                                                            Dim ep0 As Double = 8.85 * 10 ^ -12 'epsilon 0
                                                            Dim er As Double = nodes_array(i).Modelle_Fitting_Kondensator_Er ' epsilon relativ
                                                            Dim P As Double = ep0 * (er - 1)
                                                            Dim A3 As Double = nodes_array(i).Modelle_Fitting_Kondensator_a3

                                                            For k = 0 To Anzahl_der_Punkte

                                                                ' Same formula as the offset branch with c1 = 0, so
                                                                ' the maximum, (ep0 + P)·b/a, lies at U = 0.
                                                                c(k) = CDec((ep0 + If(CDbl(u(k)) / a = 0, P, P / A3 * Math.Tanh(A3 * CDbl(u(k)) / a) / (CDbl(u(k)) / a))) * b / a)
                                                            Next

                                                            x = u
                                                            y1 = c

                                                        End If


                                                        ' Expects at least four coefficients, in the order
                                                        ' g1, g2, c1, g3.
                                                        If nodes_array(i).Modelle_Fitting_Typ = "PEDA Fit" Then

                                                            Dim g1 As Double = nodes_array(i).Modelle_Fitting_Koeffizienten(0)
                                                            Dim g2 As Double = nodes_array(i).Modelle_Fitting_Koeffizienten(1)
                                                            Dim c1 As Double = nodes_array(i).Modelle_Fitting_Koeffizienten(2)
                                                            Dim g3 As Double = nodes_array(i).Modelle_Fitting_Koeffizienten(3)
                                                            For k = 0 To Anzahl_der_Punkte

                                                                ' C = g1 + 2·g2·c1/(π·(4u² + c1²)) - g3·|u|: a peak
                                                                ' of width c1 centred at U = 0 on a linear slope. At
                                                                ' u = 0 this gives g1 + 2·g2/(π·c1).
                                                                c(k) = CDec(-1 * g3 * CDbl(Math.Abs(u(k))) + 2 * g2 * c1 / (Math.PI * (4 * CDbl(u(k)) ^ 2 + c1 ^ 2)) + g1)

                                                            Next

                                                            x = u
                                                            y1 = c

                                                        End If

                                                        ' Polynomial in U; coefficient w multiplies U^w, so
                                                        ' any number of coefficients works. For example,
                                                        ' coefficients {1, 2} at u = 3 give 1 + 2·3 = 7.
                                                        If nodes_array(i).Modelle_Fitting_Typ = "Poly Fit" Then


                                                            For k = 0 To Anzahl_der_Punkte
                                                                c(k) = 0

                                                                For w = 0 To UBound(nodes_array(i).Modelle_Fitting_Koeffizienten)

                                                                    c(k) += nodes_array(i).Modelle_Fitting_Koeffizienten(w) * (CDbl(u(k)) ^ w)

                                                                Next
                                                            Next

                                                            x = u
                                                            y1 = c

                                                        End If

                                                    End If


                                                    ' Every node is drawn into the same picture box with
                                                    ' the same ranges and margins as the axes, so the
                                                    ' curves overlay one another. x and y1 hold the
                                                    ' arrays chosen for this node.
                                                    zeichne_Chart_mit_Daten_X_Y(Pic_Box, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung, U_min, U_max, c_min, c_max, 1, x, y1, drawing_pen_von_punkt, data_points_off, False, 1, False, False)


                                                Next
                                                drawing_pen_von_punkt.Dispose()
                                                PictureBox_Modelle_Legende_Kondensator.Visible = True
                                                ' Fills the legend with one "node text  ,  parent
                                                ' text" entry per curve, in the matching pen
                                                ' colours.
                                                zeichne_2D_legende(PictureBox_Modelle_Legende_Kondensator, drawing_string_array, drawing_color_array)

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


    ''' <summary>
    ''' Removes whichever node the last mouse click on the TreeView stored in
    ''' aktueller_Node_nach_Maus_click_auf_TreeView.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem.Click
        aktueller_Node_nach_Maus_click_auf_TreeView.Remove()

    End Sub

#End Region

    ''' <summary>
    ''' Validates the inputs for a capacitor fit in a fixed order: rounding digits, node level,
    ''' selection, single selection, node type, existing results and mirroring. Each failed check
    ''' logs an error message, informs the user, hides the status controls and exits.
    ''' </summary>
    Public Sub start_Kondensator_Fitting()

        delete_Modelle_Nachrichtenfenster()
        Label_Modelle_Status.Text = "calculate coefficients"
        ProgressBar_Modelle_Status.Style = ProgressBarStyle.Marquee
        Label_Modelle_Status.Visible = True
        ProgressBar_Modelle_Status.Visible = True
        ' Clears the previous result text before any check can fail, so old coefficients are not
        ' left beside a new error.
        Modelle_Kondensator_TextBox1.Clear()


        'Auf Fehleingabe bei Ergebniss runde Texteingabe abfragen
        Dim Fehleingabe_ergebniss_runde As Boolean = False
        ' The rounding digits only matter when rounding is switched on; in that case the text must
        ' be numeric.
        If Modelle_Kondensator_CheckBox1.Checked = True Then
            If Not IsNothing(Modelle_Kondensator_TextBox7.Text) Then
                If Not IsNumeric(Modelle_Kondensator_TextBox7.Text) Then
                    Fehleingabe_ergebniss_runde = True
                End If
            Else
                Fehleingabe_ergebniss_runde = True
            End If

        End If

        If Fehleingabe_ergebniss_runde = True Then
            Nachricht_short_text_Modelle = "error in round coefficients, digits are not valid"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5 '--> 1 -> Info, # -> 2 Warning, # -> 5 error 
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            MessageBox.Show("Fehler in Eingabefeld zum Ergebniss runden", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False


            Exit Sub
        End If

        Dim Fehler_image_Mirro_nicht_Moeglich As Boolean = False

        ' aktueller_Node_Kondensator must be on tree level 2 before the search for selected nodes
        ' starts.
        If aktueller_Node_Kondensator.Level <> 2 Then

            Nachricht_short_text_Modelle = "error, please select data for solver"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5 '--> 1 -> Info, # -> 2 Warning, # -> 5 error 
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            MessageBox.Show("please select data for solver", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)


            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If

        Dim nodes_array(0) As My_Modelle_Node
        nodes_array(0) = Nothing

        'Den aktuell markierten Kondensator Einsprung     
        If TreeView_Modelle_parameter.Nodes(0).Nodes.Count >= 1 Then ' Wenn Kinder verorgen sind

            Dim k As My_Modelle_Node
            For Each k In TreeView_Modelle_parameter.Nodes(0).Nodes
                Suche_alle_Selektierten_Knoten_Modelle(k, nodes_array)
            Next
        End If

        If nodes_array(0) Is Nothing Then

            MessageBox.Show("no data selected", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Nachricht_short_text_Modelle = "no data selected"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5 '--> 1 -> Info, # -> 2 Warning, # -> 5 error 
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If


        ' By the fill pattern above, one selected node gives UBound 1, so a larger upper bound
        ' means more than one node was selected and the fit is refused.
        If UBound(nodes_array) > 1 Then

            Nachricht_short_text_Modelle = "please select one data for solver, no multiselect !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5 '--> 1 -> Info, # -> 2 Warning, # -> 5 error 
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            MessageBox.Show(Nachricht_short_text_Modelle, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)


            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False

            Exit Sub

        End If

        Dim selected_node_for_solver As My_Modelle_Node = nodes_array(0)


        ' Only a node titled exactly "orginal Daten" counts as measured data here; any other node
        ' is rejected.
        If selected_node_for_solver.Text <> "orginal Daten" Then

            Nachricht_short_text_Modelle = "please select orginal data for solver, no simulation data !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5 '--> 1 -> Info, # -> 2 Warning, # -> 5 error 
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            MessageBox.Show(Nachricht_short_text_Modelle, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)


            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False

            Exit Sub

        End If

        ' Earlier results are the siblings after the first child. Answering No leaves them in
        ' place and ends without fitting.
        If selected_node_for_solver.Parent.Nodes.Count > 1 Then

            Dim res As System.Windows.Forms.DialogResult
            res = MessageBox.Show("delete model results ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = System.Windows.Forms.DialogResult.Yes Then

                ' The count is read once before the loop, and index 1 is removed each time. For
                ' example, with 3 children the loop removes twice and leaves only the child at
                ' index 0.
                For i = 1 To selected_node_for_solver.Parent.Nodes.Count - 1
                    selected_node_for_solver.Parent.Nodes(1).Remove()
                Next
            Else

                Label_Modelle_Status.Visible = False
                ProgressBar_Modelle_Status.Visible = False

                Exit Sub
            End If

        End If


        ' Mirroring the data is only allowed when every x value is non-negative; the first
        ' negative value stops the scan.
        If Kondensator_Fit_CheckBox1.Checked = True Then

            Dim x_Daten() As Decimal = selected_node_for_solver.Modelle_x_data_Node
            For i = 0 To UBound(x_Daten)
                If x_Daten(i) < 0 Then
                    Fehler_image_Mirro_nicht_Moeglich = True
                    Exit For
                End If
            Next
        End If

        If Fehler_image_Mirro_nicht_Moeglich = True Then

            MessageBox.Show("Fehler Daten können nicht gespiegelt werden, da bereits negative Daten vorhanden !", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The mirror option is switched off instead of cancelling, so the checks still finish
            ' normally.
            Kondensator_Fit_CheckBox1.Checked = False

        End If


        Label_Modelle_Status.Visible = False
        ProgressBar_Modelle_Status.Visible = False

    End Sub


    ''' <summary>
    ''' Enables the start, end and step boxes on Modelle_Melde_Fenster only while the comparison
    ''' check box is ticked, and disables them otherwise.
    ''' </summary>
    Private Sub Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Checked = True Then
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Start_TextBox1.Enabled = True
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Ende_TextBox1.Enabled = True
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Step_TextBox1.Enabled = True
        Else
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Start_TextBox1.Enabled = False
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Ende_TextBox1.Enabled = False
            Modelle_Melde_Fenster.Modelle_Kondensator_X_Step_TextBox1.Enabled = False
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Visible = True

    End Sub

    Private Sub Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_Exit_PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich.Visible = False

    End Sub

    ''' <summary>
    ''' Cuts a number string to abschneiden_bei digits after the decimal point, keeping any
    ''' exponent. Characters are cut, not rounded: "1.23456e-5" with 2 finds the point at position
    ''' 2, keeps Mid(…, 1, 4) = "1.23" and returns "1.23E-5".
    ''' </summary>
    Public Function Zahl_NachkommaStellen_Begrenzen(ByVal Die_Zahl As String, ByVal abschneiden_bei As Integer) As String
        ' e oder E 
        ' . Punkt an der Position x
        'Abschneiden bei x ist die Anzahl der Stellen nach dem Komma

        Dim e_Array() As String = {"e", "E"}
        Dim Gesplittete_Zahl

        Dim pos_des_komma As Integer

        ' The digit count is capped at 13.
        If abschneiden_bei >= 13 Then
            abschneiden_bei = 13
        End If

        Dim text_neu As String
        Dim mantisse As String


        ' Because CompareMethod.Text compares without regard to case, either InStr test alone
        ' already finds both "e" and "E".
        If InStr(Die_Zahl, "e", CompareMethod.Text) <> 0 Or InStr(Die_Zahl, "E", CompareMethod.Text) <> 0 Then

            ' Splitting on either letter gives the mantissa in element 0 and the exponent text,
            ' with its sign, in element 1; the exponent is re-joined with an upper-case "E".
            Gesplittete_Zahl = Die_Zahl.Split(e_Array, StringSplitOptions.RemoveEmptyEntries)
            pos_des_komma = InStr(Gesplittete_Zahl(0), ".", CompareMethod.Text)


            mantisse = Mid(Gesplittete_Zahl(0), 1, pos_des_komma + abschneiden_bei)
            text_neu = mantisse & "E" & Gesplittete_Zahl(1)


        Else


            ' Without a point InStr returns 0, so only the first abschneiden_bei characters are
            ' kept, e.g. "12345" with 2 gives "12".
            pos_des_komma = InStr(Die_Zahl, ".", CompareMethod.Text)

            mantisse = Mid(Die_Zahl, 1, pos_des_komma + abschneiden_bei)
            ' Besides returning it, this branch also writes the cut mantissa into
            ' Modelle_Kondensator_TextBox2; strings with an exponent leave that box unchanged.
            Modelle_Kondensator_TextBox2.Text = mantisse

            text_neu = mantisse

        End If

        Zahl_NachkommaStellen_Begrenzen = text_neu
    End Function


End Class
