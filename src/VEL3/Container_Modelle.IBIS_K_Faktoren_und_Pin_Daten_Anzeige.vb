' Displays IBIS data for the selected tree node (aktueller_Node_IBIS) on this form in two views.
' show_K_Faktoren runs a K-factor calculation for the chosen simulator core, stores the KPU and
' KPD arrays on the node, and plots both curves with reference lines and a legend.
' Zeige_IBIS_Pin_Daten fills the pin panel from the node's raw lines and the COMPONENT_DESCRIPTION
' rows, then looks up matching model nodes under a fixed tree path. The model combo box and its
' SelectedIndexChanged handler share that tree path and refill the model's C_comp and voltage
' fields from the chosen node.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Any value other than exactly "Spice3" takes the LTSpice path. An empty 0..1 frame is drawn
    ''' first, so the picture box shows axes even when no K-factor data comes back.
    ''' </summary>
    Public Sub show_K_Faktoren(Spive_Kern As String)

        PictureBox_Mixed_Wave_Legende.Visible = False

        ' Both arrays start as Nothing and are read after the calculation call. If either is still
        ' Nothing, only the empty frame stays and the legend remains hidden.
        Dim Modelle_IBIS_KPU As Array = Nothing
        Dim Modelle_IBIS_KPD As Array = Nothing

        If Spive_Kern = "Spice3" Then
            IBIS_Start_K_Faktoren_Berechnung_Spice3(Modelle_IBIS_KPU, Modelle_IBIS_KPD, "show")
        Else
            IBIS_Start_K_Faktoren_Berechnung_LTSpice(Modelle_IBIS_KPU, Modelle_IBIS_KPD, "show")
        End If

        ' The node keeps the same array objects, so the ±15 clamping below also changes the data
        ' stored on the node.
        aktueller_Node_IBIS.Modelle_IBIS_KPU = Modelle_IBIS_KPU
        aktueller_Node_IBIS.Modelle_IBIS_KPD = Modelle_IBIS_KPD


        Dim x_Achse_in_log_Darstellung As Boolean = False
        Dim y_Achse_in_log_Darstellung As Boolean = False
        Dim x_to As Double = 10
        Dim x_von As Double = 0
        Dim y_to As Double = 10
        Dim y_von As Double = 0

        Dim Font_ As New Font("Arial", 8)
        Module_Grafik_erzeugen.zeichne_Chart_mit_Koordinaten(Me.PictureBox_Mixed, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung, 0, 1, 0, 1, "t[s]", "k", Font_)

        If Not IsNothing(Modelle_IBIS_KPU) AndAlso Not IsNothing(Modelle_IBIS_KPD) Then

            '********************************************************
            'zeichne Rahmen um x= t[s] y= k
            '********************************************************

            x_to = Modelle_IBIS_KPU(0, UBound(Modelle_IBIS_KPU, 2))
            x_von = Modelle_IBIS_KPU(0, LBound(Modelle_IBIS_KPU, 2))
            ' The y range is fixed at -0.5..1.5, so the k=0 and k=1 reference lines drawn later
            ' always fall inside the plot.
            y_to = 1.5
            y_von = -0.5

            ' Grow-by-one buffers: each pass fills the last slot and then adds a new one. The
            ' extra trailing slot is trimmed after the loop, so N samples give arrays of length N.
            Dim X(0) As Decimal
            Dim Y(0) As Decimal


            For i = 0 To UBound(Modelle_IBIS_KPU, 2)

                X(UBound(X)) = Modelle_IBIS_KPU(0, i)

                ' Clamps k to ±15 in the source array itself, so for example 20 becomes 15 and -40
                ' becomes -15.
                If Modelle_IBIS_KPU(1, i) >= 15 Then Modelle_IBIS_KPU(1, i) = 15
                If Modelle_IBIS_KPU(1, i) <= -15 Then Modelle_IBIS_KPU(1, i) = -15

                Y(UBound(Y)) = Modelle_IBIS_KPU(1, i)

                ReDim Preserve X(UBound(X) + 1)
                ReDim Preserve Y(UBound(Y) + 1)
            Next

            ReDim Preserve X(UBound(X) - 1)
            ReDim Preserve Y(UBound(Y) - 1)

            Dim Pen_1 As New Pen(Color.Black, 4)
            Dim Daten_Punkte_Darstellen As Boolean = False

            ' Legend text and colour arrays grow together, one entry per curve, and are handed to
            ' zeichne_2D_legende with their trailing empty slot still in place.
            Dim beschriftung(0) As String
            Dim Farbe(0) As Color


            ' Redraws the frame with the data ranges, over the 0..1 frame drawn earlier.
            Module_Grafik_erzeugen.zeichne_Chart_mit_Koordinaten(Me.PictureBox_Mixed, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung, x_von, x_to, y_von, y_to, "t[s]", "k", Font_)

            Pen_1.Color = Color.Red
            Pen_1.DashStyle = Drawing2D.DashStyle.Solid
            Pen_1.Width = 2
            beschriftung(UBound(beschriftung)) = "KPU"
            ReDim Preserve beschriftung(UBound(beschriftung) + 1)
            Farbe(UBound(Farbe)) = Pen_1.Color
            ReDim Preserve Farbe(UBound(Farbe) + 1)

            Module_Grafik_erzeugen.zeichne_Chart_mit_Daten_X_Y(Me.PictureBox_Mixed, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung, x_von, x_to, y_von, y_to,
                                                           1, X, Y, Pen_1, Daten_Punkte_Darstellen, False, 1, False, False)

            ' Resets the buffers to a single slot before they are filled with KPD, using the same
            ' grow-and-trim pattern as KPU.
            ReDim X(0)
            ReDim Y(0)

            For i = 0 To UBound(Modelle_IBIS_KPD, 2)

                X(UBound(X)) = Modelle_IBIS_KPD(0, i)

                If Modelle_IBIS_KPD(1, i) >= 15 Then Modelle_IBIS_KPD(1, i) = 15
                If Modelle_IBIS_KPD(1, i) <= -15 Then Modelle_IBIS_KPD(1, i) = -15

                Y(UBound(Y)) = Modelle_IBIS_KPD(1, i)

                ReDim Preserve X(UBound(X) + 1)
                ReDim Preserve Y(UBound(Y) + 1)
            Next

            ReDim Preserve X(UBound(X) - 1)
            ReDim Preserve Y(UBound(Y) - 1)

            Pen_1.Color = Color.Blue
            beschriftung(UBound(beschriftung)) = "KPD"
            ReDim Preserve beschriftung(UBound(beschriftung) + 1)
            Farbe(UBound(Farbe)) = Pen_1.Color
            ReDim Preserve Farbe(UBound(Farbe) + 1)


            Module_Grafik_erzeugen.zeichne_Chart_mit_Daten_X_Y(Me.PictureBox_Mixed, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung,
                                                               x_von, x_to, y_von, y_to, 1, X, Y, Pen_1, Daten_Punkte_Darstellen, False, 1, False, False)

            ' Two dark green horizontal lines across the full x range mark k=1 and k=0. They are
            ' not added to the legend.
            ReDim X(1)
            ReDim Y(1)

            X(0) = x_von
            X(1) = x_to
            Y(0) = 1
            Y(1) = 1
            Pen_1.Color = Color.DarkGreen
            Module_Grafik_erzeugen.zeichne_Chart_mit_Daten_X_Y(Me.PictureBox_Mixed, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung,
                                                               x_von, x_to, y_von, y_to, 1, X, Y, Pen_1, Daten_Punkte_Darstellen, False, 1, False, False)
            ReDim X(1)
            ReDim Y(1)
            X(0) = x_von
            X(1) = x_to
            Y(0) = 0
            Y(1) = 0
            Module_Grafik_erzeugen.zeichne_Chart_mit_Daten_X_Y(Me.PictureBox_Mixed, 50, 50, 50, 50, x_Achse_in_log_Darstellung, y_Achse_in_log_Darstellung,
                                                               x_von, x_to, y_von, y_to, 1, X, Y, Pen_1, Daten_Punkte_Darstellen, False, 1, False, False)

            Module_Grafik_erzeugen.zeichne_2D_legende(Me.PictureBox_Mixed_Wave_Legende, beschriftung, Farbe)

            PictureBox_Mixed_Wave_Legende.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Needs at least three non-null raw lines on the node, in the order pin, signal, model, and
    ''' possibly R, L and C after them. Reads R/L/C package values from COMPONENT_DESCRIPTION rows
    ''' 3, 4 and 5, column 1.
    ''' </summary>
    Sub Zeige_IBIS_Pin_Daten()

        ' Hides the curve panel so that the pin panel takes its place.
        Panel_IBIS_Kurven.Visible = False


        Label_IBIS_Component.Text = aktueller_Node_IBIS.Parent.Parent.Text
        Label_IBIS_Signal.Text = "--"
        Label_IBIS_Pin.Text = "--"
        Label_IBIS_Model.Text = "--"

        Pin_Info_R_Min_TXB.Text = "--"
        Pin_Info_R_Typ_TXB.Text = "--"
        Pin_Info_R_Max_TXB.Text = "--"
        Pin_Info_L_Min_TXB.Text = "--"
        Pin_Info_L_Typ_TXB.Text = "--"
        Pin_Info_L_Max_TXB.Text = "--"
        Pin_Info_C_Min_TXB.Text = "--"
        Pin_Info_C_Typ_TXB.Text = "--"
        Pin_Info_C_Max_TXB.Text = "--"

        Model_Info_C_Min_TXB.Text = "--"
        Model_Info_C_Typ_TXB.Text = "--"
        Model_Info_C_Max_TXB.Text = "--"

        Model_Info_V_Min_TXB.Text = "--"
        Model_Info_V_Typ_TXB.Text = "--"
        Model_Info_V_Max_TXB.Text = "--"


        ' The size taken from Modelle_IBIS_Panel is replaced by the fixed location and the 710×550
        ' size a few lines below.
        Panel_IBIS_Pin_Info.Width = Modelle_IBIS_Panel.Width - 2 * Panel_IBIS_Pin_Info.Left
        Panel_IBIS_Pin_Info.Height = Modelle_IBIS_Panel.Height - 2 * Panel_IBIS_Pin_Info.Top
        Panel_IBIS_Pin_Info.Visible = True
        Panel_IBIS_Pin_Info.Location = New Point(20, 50)
        Panel_IBIS_Pin_Info.Width = 710
        Panel_IBIS_Pin_Info.Height = 550

        ' Collects raw lines up to the first Nothing entry. The grow-by-one buffer's spare last
        ' slot is dropped afterwards.
        Dim Modelle_IBIS_Pin_Daten(0) As String
        If Not IsNothing(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
            For Each aktuelle_Datenzeile In aktueller_Node_IBIS.Modelle_Orginal_Daten
                If IsNothing(aktuelle_Datenzeile) Then Exit For
                Modelle_IBIS_Pin_Daten(UBound(Modelle_IBIS_Pin_Daten)) = aktuelle_Datenzeile.ToString
                ReDim Preserve Modelle_IBIS_Pin_Daten(UBound(Modelle_IBIS_Pin_Daten) + 1)
            Next
        End If
        ReDim Preserve Modelle_IBIS_Pin_Daten(UBound(Modelle_IBIS_Pin_Daten) - 1)

        ' ub is the index of the last collected line: 2 means pin, signal and model only; 5 means
        ' the line also carries R, L and C.
        Dim ub = UBound(Modelle_IBIS_Pin_Daten)

        Label_IBIS_Component.Text = aktueller_Node_IBIS.Parent.Parent.Text
        Label_IBIS_Signal.Text = Modelle_IBIS_Pin_Daten(1)
        Label_IBIS_Pin.Text = Modelle_IBIS_Pin_Daten(0)
        Label_IBIS_Model.Text = Modelle_IBIS_Pin_Daten(2)

        Dim t() As String = {" ", vbTab}

        Dim daten() As String

        ' Tokens are split on spaces and tabs. Token 1 is typ, 2 is min and 3 is max. The unit
        ' letters H and F are stripped from the L and C rows, but so is every other H or F in
        ' those strings.
        daten = COMPONENT_DESCRIPTION(3, 1).Split(t, StringSplitOptions.RemoveEmptyEntries)
        Pin_Info_R_Min_TXB.Text = daten(2)
        Pin_Info_R_Typ_TXB.Text = daten(1)
        Pin_Info_R_Max_TXB.Text = daten(3)

        daten = COMPONENT_DESCRIPTION(4, 1).Replace("H", "").Split(t, StringSplitOptions.RemoveEmptyEntries)
        Pin_Info_L_Min_TXB.Text = daten(2)
        Pin_Info_L_Typ_TXB.Text = daten(1)
        Pin_Info_L_Max_TXB.Text = daten(3)

        daten = COMPONENT_DESCRIPTION(5, 1).Replace("F", "").Split(t, StringSplitOptions.RemoveEmptyEntries)
        Pin_Info_C_Min_TXB.Text = daten(2)
        Pin_Info_C_Typ_TXB.Text = daten(1)
        Pin_Info_C_Max_TXB.Text = daten(3)

        ' A pin line with its own R_pin, L_pin and C_pin (an "NA" there holds the package typ
        ' value since reading) gives this pin those values in place of the package ones.
        If ub = 5 Then
            Pin_Info_R_Min_TXB.Text = Modelle_IBIS_Pin_Daten(3) : Pin_Info_R_Typ_TXB.Text = Pin_Info_R_Min_TXB.Text : Pin_Info_R_Max_TXB.Text = Pin_Info_R_Min_TXB.Text
            Pin_Info_L_Min_TXB.Text = Modelle_IBIS_Pin_Daten(4).Replace("H", "") : Pin_Info_L_Typ_TXB.Text = Pin_Info_L_Min_TXB.Text : Pin_Info_L_Max_TXB.Text = Pin_Info_L_Min_TXB.Text
            Pin_Info_C_Min_TXB.Text = Modelle_IBIS_Pin_Daten(5).Replace("F", "") : Pin_Info_C_Typ_TXB.Text = Pin_Info_C_Min_TXB.Text : Pin_Info_C_Max_TXB.Text = Pin_Info_C_Min_TXB.Text
        End If


        Dim gewählter_Node As My_Modelle_Node

        ' Starts with one Nothing slot. A match fills the last slot and appends a new one, so the
        ' array always ends in an empty slot, and a Nothing in slot 0 means nothing matched.
        Dim Model_Nodes() As My_Modelle_Node = {Nothing}
        ' Uses a fixed tree position. InStr matches substrings, so every node whose text contains
        ' the model name is collected. The box starts on the node named exactly as the pin's model.
        For Each Node As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(2).Nodes
            If InStr(Node.Text, Label_IBIS_Model.Text) Then
                Model_Nodes(UBound(Model_Nodes)) = Node
                ReDim Preserve Model_Nodes(UBound(Model_Nodes) + 1)
            End If
        Next

        ComboBox_IBIS_Model.Items.Clear()
        ComboBox_IBIS_Model.Left = Label_IBIS_Model.Left + Label_IBIS_Model.Width + 10
        ' Placeholder text. The combo handler checks for exactly this string to ignore a
        ' selection.
        ComboBox_IBIS_Model.Text = "no model found"

        ' The width is about 7 pixels per character of the text shown.
        ComboBox_IBIS_Model.Width = ComboBox_IBIS_Model.Text.Length * 7

        If Not IsNothing(Model_Nodes(0)) Then
            Dim neue_Breite As Integer = 0
            If Not IsNothing(Model_Nodes(0)) Then
                ' Removes the trailing empty slot so that the loops below see only matched nodes.
                If UBound(Model_Nodes) >= 1 Then ReDim Preserve Model_Nodes(UBound(Model_Nodes) - 1)
                ComboBox_IBIS_Model.Items.Clear()
                ComboBox_IBIS_Model.Left = Label_IBIS_Model.Left + Label_IBIS_Model.Width + 10
                ' Defaults to the first match. The check inside the loop replaces it with the last
                ' node whose second whitespace token equals the model name exactly.
                ComboBox_IBIS_Model.Text = Model_Nodes(0).Text
                For i = 0 To UBound(Model_Nodes)
                    ComboBox_IBIS_Model.Items.Add(Model_Nodes(i).Text)
                    If Model_Nodes(i).Text.Split(t, StringSplitOptions.RemoveEmptyEntries).ElementAtOrDefault(1) = Label_IBIS_Model.Text Then ComboBox_IBIS_Model.Text = Model_Nodes(i).Text
                    If Model_Nodes(i).Text.Length > neue_Breite Then neue_Breite = Model_Nodes(i).Text.Length
                Next
            End If

            ComboBox_IBIS_Model.Width = neue_Breite * 7

            ' Picks the node whose text equals the combo text set above.
            For i = 0 To UBound(Model_Nodes)
                If ComboBox_IBIS_Model.Text = Model_Nodes(i).Text Then
                    gewählter_Node = Model_Nodes(i)
                End If
            Next


            ' Moves focus to the helper text box, away from the combo box whose text was just set.
            TextBox_focus.Focus()


            ' Takes the first raw line of the chosen model that starts with "C_comp". Its tokens
            ' are 1 typ, 2 min and 3 max, like the package rows above.
            Dim Model As String = ""
            For Each s As Object In gewählter_Node.Modelle_Orginal_Daten
                If InStr(s, "C_comp") = 1 Then
                    Model = s
                    Exit For
                End If
            Next

            Dim daten_ As String() = Model.Split(t, StringSplitOptions.RemoveEmptyEntries)
            Model_Info_C_Min_TXB.Text = daten_(2)
            Model_Info_C_Typ_TXB.Text = daten_(1)
            Model_Info_C_Max_TXB.Text = daten_(3)

            ' "[Voltage Range] 3.3 3.0 3.6" splits into two keyword tokens, then typ, min and max.
            For Each s As Object In gewählter_Node.Modelle_Orginal_Daten
                If InStr(s, "[Voltage Range]") = 1 Then
                    Model = s
                    Exit For
                End If
            Next

            Dim daten__ As String() = Model.Split(t, StringSplitOptions.RemoveEmptyEntries)

            Model_Info_V_Min_TXB.Text = daten__(3)
            Model_Info_V_Typ_TXB.Text = daten__(2)
            Model_Info_V_Max_TXB.Text = daten__(4)

            TextBox_focus.Focus()
            Me.ActiveControl = TextBox_focus
        End If

    End Sub

    ''' <summary>
    ''' Runs when the user picks another model entry and refills only the model's C_comp and voltage
    ''' fields. It uses the same token positions as Zeige_IBIS_Pin_Daten.
    ''' </summary>
    Private Sub ComboBox_IBIS_Model_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_IBIS_Model.SelectedIndexChanged

        If ComboBox_IBIS_Model.Text <> "no model found" Then
            Dim Node As My_Modelle_Node
            Dim t() As String = {" ", vbTab}

            ' This must be the same fixed tree path that Zeige_IBIS_Pin_Daten used to fill the
            ' combo box, or no node text will match.
            For Each Node In TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(2).Nodes
                ' The combo items are the node texts, so the node with the selected text is used,
                ' then the loop exits.
                If Node.Text = ComboBox_IBIS_Model.Text Then
                    Dim Model As String = ""
                    For Each s As Object In Node.Modelle_Orginal_Daten
                        If InStr(s, "C_comp") = 1 Then
                            Model = s
                            Exit For
                        End If
                    Next

                    Dim daten_ As String() = Model.Split(t, StringSplitOptions.RemoveEmptyEntries)
                    Model_Info_C_Min_TXB.Text = daten_(2)
                    Model_Info_C_Typ_TXB.Text = daten_(1)
                    Model_Info_C_Max_TXB.Text = daten_(3)

                    For Each s As Object In Node.Modelle_Orginal_Daten
                        If InStr(s, "[Voltage Range]") = 1 Then
                            Model = s
                            Exit For
                        End If
                    Next

                    Dim daten__ As String() = Model.Split(t, StringSplitOptions.RemoveEmptyEntries)
                    Model_Info_V_Min_TXB.Text = daten__(3)
                    Model_Info_V_Typ_TXB.Text = daten__(2)
                    Model_Info_V_Max_TXB.Text = daten__(4)

                    Exit For
                End If
            Next

            TextBox_focus.Focus()
        End If

    End Sub
End Class
