' Builds time-signal nodes in the form's tree view and draws the selected ones into a picture box
' with axes and a legend. erzeuge_einen_Knoten_Zeitsignal clears every highlight, adds one node
' holding the caller's x/y arrays, limits and a line style, marks only that node as selected and
' then calls alle_Selektierten_Zeitsignale_darstellen_dBuV. The drawing method treats a child of
' the root as selected when its BackColor equals Knoten_Selektiert_Back_Farbe_dBuV. It draws a
' node only if that node's Text also appears in Welche_dBuV_Zeitsignale_wurden_Selektiert, so the
' highlight and the name list must be kept in step. The _old method picks nodes the same way but
' reads data and pen settings from Tag and Name.
Imports System.Threading
Imports System.Drawing.Drawing2D.DashStyle
Imports System.Management
Imports System.Drawing.Printing
Imports System.Numerics

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The node stores the references to the caller's x/y arrays, not copies. Later changes to
    ''' those arrays by the caller therefore show up the next time the node is drawn.
    ''' </summary>
    Public Sub erzeuge_einen_Knoten_Zeitsignal(ByVal File_Pfad_Name As String, ByRef Zeit_Daten_X_werte() As Decimal, ByRef Zeit_Daten_Y_werte() As Decimal, ByRef ymin As Decimal, ByRef ymax As Decimal, KnotenNamen_Erweiterung_bei_Step As String, ByVal xmin As Double, ByVal xmax As Double)


        ' Clears the name list and every highlight, so the node added below ends up as the only
        ' selected one; the drawing method selects by back color and draws by name.
        Welche_dBuV_Zeitsignale_wurden_Selektiert.Clear()

        For Each item As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
            item.BackColor = Color.White
            item.ForeColor = Color.Black

        Next

        aktueller_Node = Nothing

        Dim neuer_Knoten_GEN As New My_dBuV_Node
        ' The base name is the file name without directory or extension, with "-", "." and blanks
        ' turned into "_" before Prüfe_Knoten_Name checks it against the root's children.
        Dim Basis_Name As String = nur_FileName_ohne_Extension(IO.Path.GetFileName(File_Pfad_Name))
        Basis_Name = Replace(Replace(Replace(Basis_Name, "-", "_"), ".", "_"), " ", "_")
        ' The step suffix is appended after Prüfe_Knoten_Name has run, so the name check never
        ' sees it; the replacements that follow also clean the suffix.
        neuer_Knoten_GEN.Text = Prüfe_Knoten_Name(TreeView_dBuV.Nodes(0), Basis_Name) & KnotenNamen_Erweiterung_bei_Step

        ' Replaces "-", "." and blanks with "_", so "run-1 a.b" becomes "run_1_a_b".
        ' Prüfe_Knoten_Name sees the file name after the same replacement.
        neuer_Knoten_GEN.Text = Replace(neuer_Knoten_GEN.Text, "-", "_")
        neuer_Knoten_GEN.Text = Replace(neuer_Knoten_GEN.Text, ".", "_")
        neuer_Knoten_GEN.Text = Replace(neuer_Knoten_GEN.Text, " ", "_")


        ' The min/max values and time-step bounds are stored unchanged; nothing here checks them
        ' against the array contents.
        neuer_Knoten_GEN.x_data_Node = Zeit_Daten_X_werte
        neuer_Knoten_GEN.y1_data_Node = Zeit_Daten_Y_werte

        neuer_Knoten_GEN.y1_min_data_Node = ymin
        neuer_Knoten_GEN.y1_max_data_Node = ymax

        neuer_Knoten_GEN.x_data_Node_minimaler_Zeitschritt = xmin
        neuer_Knoten_GEN.x_data_Node_maximaler_Zeitschritt = xmax

        Dim Zeit_Knoten_Nummer As Integer

        ' The style index is the number of children before this node is added. If UBound of the
        ' color array is 10, counts 0 to 8 keep their own index, and from a count of 9 onward
        ' every new node gets index 0.
        Zeit_Knoten_Nummer = TreeView_dBuV.Nodes(0).Nodes.Count

        If Zeit_Knoten_Nummer + 1 >= UBound(Linien_Farben_dBuV_time_Parameter_Color) Then
            Zeit_Knoten_Nummer = 0
        End If

        ' Nodes made here carry Tag 0 and Name "Zeitsignal". The current drawing method reads the
        ' node fields instead, while the _old method expects a data array in Tag and a split-able
        ' Name.
        neuer_Knoten_GEN.Tag = 0
        neuer_Knoten_GEN.Name = "Zeitsignal"

        neuer_Knoten_GEN.Strich_Farbe_dicke_index = Zeit_Knoten_Nummer

        ' The thickness and dash-style tables are read with the same index, so they must be at
        ' least as long as the color table. The color entry is later passed through
        ' ColorTranslator.FromWin32, so it holds a Win32 color value.
        neuer_Knoten_GEN.Farbe_data_Node_y1 = Linien_Farben_dBuV_time_Parameter_Color(Zeit_Knoten_Nummer)
        neuer_Knoten_GEN.Strich_Dicke_data_Node_y1 = Linien_Farben_dBuV_time_Parameter_StrichDicke(Zeit_Knoten_Nummer)
        neuer_Knoten_GEN.Strich_Art_data_Node_y1 = Linien_Farben_dBuV_time_Parameter_StrichArt(Zeit_Knoten_Nummer)

        ' Setting the selection colors is what makes the drawing loop pick this node up.
        neuer_Knoten_GEN.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
        neuer_Knoten_GEN.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV

        TreeView_dBuV.Nodes(0).Nodes.Add(neuer_Knoten_GEN)
        ' The name is added with exactly the Text given to the node, because the drawing loop
        ' matches list entries to nodes by Text.
        Welche_dBuV_Zeitsignale_wurden_Selektiert.Add(neuer_Knoten_GEN.Text)
        aktueller_Node = neuer_Knoten_GEN

        TreeView_dBuV.Nodes(0).Expand()


        Dim der_Text As String = ""
        ' The name is only used for the status label; the drawing itself selects nodes by color
        ' and name list.
        If Not IsNothing(aktueller_Node) Then der_Text = aktueller_Node.Text

        alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, der_Text)
    End Sub
    ''' <summary>
    ''' Draws the axes into p_box, then the curve of each highlighted node whose Text appears in the
    ''' name list, then the legend. Every exit path sets the progress bar back to Blocks, hides the
    ''' status label and bar, and restores the cursor.
    ''' </summary>
    Public Sub alle_Selektierten_Zeitsignale_darstellen_dBuV(ByVal p_box As PictureBox, ByVal Zeitsignal_Name As String)


        Draw_Mode_kompression__Time_Label34.Text = "draw mode compress with : " & dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text

        ' The compression label is shown only while the checkbox in dBuV_Melde_Fenster is checked;
        ' its text shows the box content even when it is not numeric.
        If dBuV_Melde_Fenster.Zeit_Komprimiert_CheckBox1.Checked = True Then
            Draw_Mode_kompression__Time_Label34.Visible = True

        Else
            Draw_Mode_kompression__Time_Label34.Visible = False
        End If

        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        Label1_dBuV.Text = "show data " & Zeitsignal_Name & " ......start...."

        ProgressBar1_dBuV.Style = ProgressBarStyle.Marquee
        Cursor.Current = Cursors.WaitCursor

        ' Refreshing, sleeping 50 ms and refreshing again gets the label and marquee painted
        ' before the drawing work keeps the thread busy.
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Refresh()
        Thread.Sleep(50)
        Label1_dBuV.Refresh()
        ProgressBar1_dBuV.Refresh()

        PictureBox_dBuV_Zeitdaten_Legende.Visible = False

        ' With no root node there is nothing to draw, so the status controls are reset and the
        ' method returns before any axis text is read.
        If TreeView_dBuV.Nodes.Count = 0 Then
            ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

            Cursor.Current = Cursors.Default
            Exit Sub
        End If


        ' Each axis text box is rewritten with the output of wandle_text_mit_n_p_f_in_ENG before
        ' IsNumeric and CDbl examine it, so that output is what these checks see.
        TextBox_dBuV_Zeit_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_min.Text)
        TextBox_dBuV_Zeit_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_max.Text)
        TextBox_dBuV_Zeit_Amplitue_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_Amplitue_min.Text)
        TextBox_dBuV_Zeit_Amplitue_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_Amplitue_max.Text)

        '------------------------------------------------------------------
        'überprüfe ob es min und max Werte sind
        '------------------------------------------------------------------
        If IsNumeric(TextBox_dBuV_Zeit_min.Text) _
            AndAlso IsNumeric(TextBox_dBuV_Zeit_max.Text) _
            AndAlso IsNumeric(TextBox_dBuV_Zeit_Amplitue_min.Text) _
            AndAlso IsNumeric(TextBox_dBuV_Zeit_Amplitue_max.Text) Then


            '--------------------------------------------------------
            ' teste auf zu kleinen bereich, wenn zu klein dann halt Standard
            '--------------------------------------------------------
            If CDbl(TextBox_dBuV_Zeit_min.Text) >= CDbl(TextBox_dBuV_Zeit_max.Text) Then
                ' An empty or reversed time range such as min 2 and max 2 becomes 0 to 1, and the
                ' boxes show the reset values.
                TextBox_dBuV_Zeit_min.Text = "0"
                TextBox_dBuV_Zeit_max.Text = "1"
            End If

            ' The text is converted to the axis fields implicitly; the IsNumeric check above keeps
            ' this conversion from failing.
            x_Achse_Start_Wert_dBuV_Zeit = TextBox_dBuV_Zeit_min.Text
            x_Achse_Ende_Wert_dBuV_Zeit = TextBox_dBuV_Zeit_max.Text


            '--------------------------------------------------------
            ' teste auf zu kleinen bereich, wenn zu klein dann halt Standard
            '--------------------------------------------------------
            If CDbl(TextBox_dBuV_Zeit_Amplitue_min.Text) >= CDbl(TextBox_dBuV_Zeit_Amplitue_max.Text) Then
                ' An empty or reversed amplitude range becomes -1 to 1.
                TextBox_dBuV_Zeit_Amplitue_min.Text = "-1"
                TextBox_dBuV_Zeit_Amplitue_max.Text = "1"
            End If

            y_Achse_Start_Wert_Mag_dBuV_Zeit = TextBox_dBuV_Zeit_Amplitue_min.Text
            y_Achse_Ende_Wert_Mag_dBuV_Zeit = TextBox_dBuV_Zeit_Amplitue_max.Text

            ' Axes and grid are drawn first so that the curves drawn afterwards lie on top of
            ' them.
            zeichne_Chart_mit_Koordinaten(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, "t[s]", "V", Schrift_Zeit_Signal)

            Dim Selektierte_Zeitknoten() As My_dBuV_Node
            ' The array always keeps one empty slot at its end. With two highlighted nodes UBound
            ' is 2, slots 0 and 1 hold the nodes and slot 2 stays Nothing, so UBound - 1 is the
            ' last valid index.
            ReDim Selektierte_Zeitknoten(0)

            For Each item As My_dBuV_Node In TreeView_dBuV.Nodes(0).Nodes
                If item.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten)) = item
                    ReDim Preserve Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten) + 1)
                End If
            Next

            ' An empty slot 0 means no child is highlighted. The axes are already drawn, but no
            ' curves and no legend follow.
            If Selektierte_Zeitknoten(0) Is Nothing Then
                ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Cursor.Current = Cursors.Default
                Exit Sub
            End If


            Dim strich1 As Pen = New Pen(Color.Black, 4)


            ' Sized UBound - 1, these arrays hold exactly one entry per highlighted node. A
            ' highlighted node whose name is missing from the list keeps a Nothing label and
            ' Color.Empty.
            Dim Label_Namen_In_der_Legende(UBound(Selektierte_Zeitknoten) - 1) As String
            Dim Zeitknoten_Array_Farbe(UBound(Selektierte_Zeitknoten) - 1) As Color

            Dim Show_Data_Points_nur_Linie As Boolean = False
            ' The flag is true while the menu item's text reads "data points off".
            If ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Text = "data points off" = True Then
                Show_Data_Points_nur_Linie = True
            End If

            Dim Zeit_Komprimiert_aktiv As Boolean = dBuV_Melde_Fenster.Zeit_Komprimiert_CheckBox1.Checked
            ' Implicit conversion; text that is not numeric leaves compression off for this draw.
            Dim Zeit_Komprimiert_anz_indices As Integer = 0
            If IsNumeric(dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text) Then
                Zeit_Komprimiert_anz_indices = dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text
            Else
                Zeit_Komprimiert_aktiv = False
            End If

            Dim i As Integer
            ' Always true here, because an empty slot 0 has already returned above.
            If Selektierte_Zeitknoten(0) Is Nothing = False Then

                ' The name list is walked from last to first, and for each name every node with
                ' that Text is drawn. Curves for earlier names are painted last and end up on top.
                ' A name listed twice is drawn twice.
                For i = Welche_dBuV_Zeitsignale_wurden_Selektiert.Count - 1 To 0 Step -1

                    For j As Int32 = 0 To UBound(Selektierte_Zeitknoten) - 1

                        'achtung wichtig
                        'Die Selektierten Zeitsignale habe eine Liste an deren index nur die namen enthalten stehen, 
                        'da diese nach dem selektieren in eine Liste gespeichert werden

                        If Welche_dBuV_Zeitsignale_wurden_Selektiert.Item(i) = Selektierte_Zeitknoten(j).Text Then

                            ' The node's color field is a Win32 color value and is turned into a
                            ' .NET Color for the pen.
                            strich1.Color = ColorTranslator.FromWin32(Selektierte_Zeitknoten(j).Farbe_data_Node_y1)
                            strich1.DashStyle = Selektierte_Zeitknoten(j).Strich_Art_data_Node_y1
                            strich1.Width = Selektierte_Zeitknoten(j).Strich_Dicke_data_Node_y1

                            Label_Namen_In_der_Legende(j) = Selektierte_Zeitknoten(j).Text
                            Zeitknoten_Array_Farbe(j) = ColorTranslator.FromWin32(Selektierte_Zeitknoten(j).Farbe_data_Node_y1)

                            strich1.Color = ColorTranslator.FromWin32(Selektierte_Zeitknoten(j).Farbe_data_Node_y1)
                            strich1.DashStyle = Selektierte_Zeitknoten(j).Strich_Art_data_Node_y1
                            strich1.Width = Selektierte_Zeitknoten(j).Strich_Dicke_data_Node_y1

                            Label_Namen_In_der_Legende(j) = Selektierte_Zeitknoten(j).Text
                            Zeitknoten_Array_Farbe(j) = ColorTranslator.FromWin32(Selektierte_Zeitknoten(j).Farbe_data_Node_y1)

                            ' Each curve uses the node's own x/y arrays, the shared axis ranges,
                            ' and the compression settings read above.
                            zeichne_Chart_mit_Daten_X_Y(p_box, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, 1, Selektierte_Zeitknoten(j).x_data_Node, Selektierte_Zeitknoten(j).y1_data_Node, strich1, Show_Data_Points_nur_Linie, Zeit_Komprimiert_aktiv, Zeit_Komprimiert_anz_indices, False, False)

                        End If

                    Next j

                Next i


            End If


            ' One pen is reused for all curves and released only after the last one is drawn.
            strich1.Dispose()

            PictureBox_dBuV_Zeitdaten_Legende.Visible = True
            ' The legend entries keep the order of the nodes in the tree, not the order in which
            ' they were drawn.
            zeichne_2D_legende(PictureBox_dBuV_Zeitdaten_Legende, Label_Namen_In_der_Legende, Zeitknoten_Array_Farbe)


            ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

            Cursor.Current = Cursors.Default

        Else
            ' A non-numeric axis box ends the method without redrawing axes or curves; only the
            ' status controls are reset.
            ProgressBar1_dBuV.Style = ProgressBarStyle.Blocks
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False
            Cursor.Current = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Draws into PictureBox_dBuV_Zeitdaten. If the selected tree node's Name contains
    ''' "Hauptknoten", every child of the root is drawn; otherwise only the highlighted children are
    ''' drawn. Curve data come from each node's Tag and pen settings from its Name.
    ''' </summary>
    Public Sub alle_Selektierten_Zeitsignale_darstellen_dBuV_old()

        Draw_Mode_kompression__Time_Label34.Text = "draw mode compress with : " & dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text

        If dBuV_Melde_Fenster.Zeit_Komprimiert_CheckBox1.Checked = True Then
            Draw_Mode_kompression__Time_Label34.Visible = True

        Else
            Draw_Mode_kompression__Time_Label34.Visible = False
        End If
        PictureBox_dBuV_Zeitdaten_Legende.Visible = False

        Dim t_Node As TreeNode
        Dim Selektierte_Zeitknoten(0) As TreeNode


        '-----------------------------------------------
        ' nur ein Knoten soll dargestellt werden
        '-----------------------------------------------
        If TreeView_dBuV.SelectedNode IsNot Nothing Then

            ' InStr returns the match position, and any nonzero position counts as True.
            If InStr(TreeView_dBuV.SelectedNode.Name, "Hauptknoten") Then

                For Each t_Node In TreeView_dBuV.Nodes(0).Nodes
                    Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten)) = t_Node
                    ReDim Preserve Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten) + 1)
                Next

            Else
                For Each t_Node In TreeView_dBuV.Nodes(0).Nodes
                    If t_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                        Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten)) = t_Node
                        ReDim Preserve Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten) + 1)
                    End If
                Next

            End If

        End If

        '-----------------------------------------------
        ' alle Knoten sollen dargestellt werden
        '-----------------------------------------------
        If TreeView_dBuV.SelectedNode Is Nothing Then

            ' The root-count check runs only when no tree node is selected; the branch above
            ' indexes Nodes(0) without it.
            If TreeView_dBuV.Nodes.Count = 0 Then
                Exit Sub
            End If

            For Each t_Node In TreeView_dBuV.Nodes(0).Nodes

                If t_Node.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten)) = t_Node
                    ReDim Preserve Selektierte_Zeitknoten(UBound(Selektierte_Zeitknoten) + 1)
                End If
            Next

        End If


        '------------------------------------------------------
        ' wenn der bereich zu klein ist wird er halt autom. 
        ' vergrössert
        '------------------------------------------------------
        If CDbl(TextBox_dBuV_Zeit_min.Text) >= CDbl(TextBox_dBuV_Zeit_max.Text) Then
            ' No IsNumeric check comes before the CDbl calls here, so text that is not numeric
            ' raises an InvalidCastException instead of being reset.
            TextBox_dBuV_Zeit_min.Text = "0"
            TextBox_dBuV_Zeit_max.Text = "1"
        End If

        x_Achse_Start_Wert_dBuV_Zeit = TextBox_dBuV_Zeit_min.Text
        x_Achse_Ende_Wert_dBuV_Zeit = TextBox_dBuV_Zeit_max.Text


        '-------------------------------------------------
        ' die Y-Achse wird in der grössenordnung dargestellt
        ' die vom User eingegeben wurde
        '-------------------------------------------------

        If CDbl(TextBox_dBuV_Zeit_Amplitue_min.Text) >= CDbl(TextBox_dBuV_Zeit_Amplitue_max.Text) Then
            TextBox_dBuV_Zeit_Amplitue_min.Text = "-1"
            TextBox_dBuV_Zeit_Amplitue_max.Text = "1"
        End If

        y_Achse_Start_Wert_Mag_dBuV_Zeit = TextBox_dBuV_Zeit_Amplitue_min.Text
        y_Achse_Ende_Wert_Mag_dBuV_Zeit = TextBox_dBuV_Zeit_Amplitue_max.Text

        zeichne_Chart_mit_Koordinaten(PictureBox_dBuV_Zeitdaten, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, "t[s]", "V", Schrift_Zeit_Signal)

        ' The selection array has the same trailing empty slot as in the current method, so the
        ' loop below stops at UBound - 1.
        If Selektierte_Zeitknoten(0) Is Nothing = False Then

            Dim strich1 As Pen = New Pen(Color.Black, 4)


            Dim Label_Namen_In_der_Legende(UBound(Selektierte_Zeitknoten) - 1) As String
            Dim Zeitknoten_Array_Farbe(UBound(Selektierte_Zeitknoten) - 1) As Color

            Dim Show_Data_Points_nur_Linie As Boolean = False
            If ShowDataPointsToolStripMenuItem_dBuV_Zeitsignal.Text = "data points off" = True Then
                Show_Data_Points_nur_Linie = True
            End If

            For i As Int32 = 0 To UBound(Selektierte_Zeitknoten) - 1

                '-------------------------------------------
                ' neue Version  ab 20.4.2010  V2.0
                ' durch die Aufnahme der Farbe kann es zum absturz führen  wegen Umlaute
                '-------------------------------------------
                Dim Array_aller_namen_Strings As System.Array = Selektierte_Zeitknoten(i).Tag
                ' Name is split on a fixed separator. Parts 2, 3 and 4 give the Win32 color, the
                ' pen width and the dash style, so Name must contain at least five parts.
                Dim Array_aller_namen_Strings2() As String = Split(Selektierte_Zeitknoten(i).Name, "62suaMelluM")
                strich1.Color = ColorTranslator.FromWin32(Array_aller_namen_Strings2(2))
                strich1.DashStyle = Array_aller_namen_Strings2(4)
                strich1.Width = Array_aller_namen_Strings2(3)

                ' Each legend label joins the node's Text and its parent's Text with "  ,  ".
                Label_Namen_In_der_Legende(i) = Selektierte_Zeitknoten(i).Text + "  ,  " + Selektierte_Zeitknoten(i).Parent.Text
                Zeitknoten_Array_Farbe(i) = ColorTranslator.FromWin32(Array_aller_namen_Strings2(2))

                ' The Tag array is passed as a whole to zeichne_Chart_mit_Zeit_Daten, which reads
                ' the curve data from it.
                zeichne_Chart_mit_Zeit_Daten(PictureBox_dBuV_Zeitdaten, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, False, False, x_Achse_Start_Wert_dBuV_Zeit, x_Achse_Ende_Wert_dBuV_Zeit, y_Achse_Start_Wert_Mag_dBuV_Zeit, y_Achse_Ende_Wert_Mag_dBuV_Zeit, Array_aller_namen_Strings, strich1, Show_Data_Points_nur_Linie)

            Next i
            PictureBox_dBuV_Zeitdaten_Legende.Visible = True
            zeichne_2D_legende(PictureBox_dBuV_Zeitdaten_Legende, Label_Namen_In_der_Legende, Zeitknoten_Array_Farbe)
            ' Marker values are recalculated only after all curves and the legend are drawn, and
            ' only in this method.
            berechne_die_Marker_Werte_für_alle_Grafen_und_schreibe_in_Array_dBuV_Zeitdaten()

        End If

    End Sub


End Class
