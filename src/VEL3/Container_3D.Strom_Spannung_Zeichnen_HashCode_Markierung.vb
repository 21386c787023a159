' Draws the magnitude and phase charts of the 3D view and recolours nodes in TreeView_3D. Each
' drawing routine reads the axis modes from two radio buttons, repairs invalid or inverted limit
' text boxes in place, copies them into shared axis fields and passes them to
' zeichne_Chart_mit_Koordinaten for both picture boxes before any data is drawn. The voltage and
' current routines then walk Knoten_zum_Darstellen, unpack each node's Tag into a three-row number
' table and its Name into pen settings, plot each node with zeichne_Chart_mit_Daten and end with a
' legend. The marking routines recurse through child nodes, compare the number before the first
' slash of each Tag with a given value and recolour the node that matches.
Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws only the empty grids, with the magnitude axis labelled in dB. Unlike the two data
    ''' routines it has no empty-field guard, so an empty or non-numeric box makes CDbl throw.
    ''' </summary>
    Sub zeichne_das_Raster_Strom_und_Spannung_aus_3D()

        ' The modes are read again on every call, so the shared fields match the radio buttons
        ' before the limit checks below use them.
        x_Achse_Log_3D_Simulation = RadioButton_X_Achse_Log.Checked
        y_Achse_Log_3D_Simulation = RadioButton2.Checked

        ' A log x axis cannot start at zero or below, so such a start is raised to 1 before the
        ' order check. For example, min 0 and max 500 becomes 1 to 500.
        If x_Achse_Log_3D_Simulation = True And CDbl(TextBox_Frequenz_Min_3D.Text) <= 0 Then
            TextBox_Frequenz_Min_3D.Text = "1"
        End If
        ' This check runs after the log fix, so log with min 0 and max 0.5 first becomes 1 to 0.5,
        ' and then 1 >= 0.5 resets it to 0.1 to 1000.
        If CDbl(TextBox_Frequenz_Min_3D.Text) >= CDbl(TextBox_Frequenz_Max_3D.Text) Then
            TextBox_Frequenz_Min_3D.Text = "0.1"
            TextBox_Frequenz_Max_3D.Text = "1000"
        End If
        ' The boxes are rewritten before these assignments, so the shared fields always receive
        ' the repaired limits.
        x_Achse_Start_Wert_S_Parameter = TextBox_Frequenz_Min_3D.Text
        x_Achse_Ende_Wert_S_Parameter = TextBox_Frequenz_Max_3D.Text

        ' Equal or inverted dB limits fall back to -100 to 1 whatever the y mode. The data
        ' routines choose their fallback by y mode instead.
        If CDbl(TextBox_Mag_Min_3D.Text) >= CDbl(TextBox_Mag_Max_3D.Text) Then
            TextBox_Mag_Min_3D.Text = "-100"
            TextBox_Mag_Max_3D.Text = "1"
        End If
        y_Achse_Start_Wert_Mag_S_Parameter = TextBox_Mag_Min_3D.Text
        y_Achse_Ende_Wert_Mag_S_Parameter = TextBox_Mag_Max_3D.Text

        ' Equal or inverted phase limits fall back to the full range of -180 to 180.
        If CDbl(TextBox_Phase_Min_3D.Text) >= CDbl(TextBox_Phase_Max_3D.Text) Then
            TextBox_Phase_Min_3D.Text = "-180"
            TextBox_Phase_Max_3D.Text = "180"
        End If
        y_Achse_Start_Wert_Phase_S_Parameter = TextBox_Phase_Min_3D.Text
        y_Achse_Ende_Wert_Phase_S_Parameter = TextBox_Phase_Max_3D.Text

        Dim Font_Chart As Font = New Font("Arial", 8)

        ' The phase chart below always gets False for the y log flag, so only the magnitude chart
        ' follows RadioButton2.
        zeichne_Chart_mit_Koordinaten(PictureBox_Mag_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, y_Achse_Log_3D_Simulation, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, "MHz", "dB", Font_Chart)
        zeichne_Chart_mit_Koordinaten(PictureBox_Phase_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, False, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, "MHz", "Phase", Font_Chart)
        ' The font is created on each call and released once both grids have been drawn with it.
        Font_Chart.Dispose()

    End Sub

    ''' <summary>
    ''' Redraws the grids with a "u [V]" magnitude label, then plots every listed node over them and
    ''' draws a legend when it has entries.
    ''' </summary>
    Sub zeichne_Spannungs_Daten_aus_3D()

        ' Hidden first so that an early exit, or a list that yields no legend entries, leaves no
        ' legend from an earlier drawing on screen.
        PictureBox_3D_Legende.Visible = False

        ' Any empty field leaves here, so the CDbl calls below never get an empty text.
        If TextBox_Frequenz_Min_3D.Text = "" Or TextBox_Frequenz_Max_3D.Text = "" Or TextBox_Mag_Min_3D.Text = "" Or TextBox_Mag_Max_3D.Text = "" Or TextBox_Phase_Min_3D.Text = "" Or TextBox_Phase_Max_3D.Text = "" Then Exit Sub

        TreeView_3D.Focus()

        x_Achse_Log_3D_Simulation = RadioButton_X_Achse_Log.Checked
        y_Achse_Log_3D_Simulation = RadioButton2.Checked

        If x_Achse_Log_3D_Simulation = True And CDbl(TextBox_Frequenz_Min_3D.Text) <= 0 Then
            TextBox_Frequenz_Min_3D.Text = "1"
        End If
        If CDbl(TextBox_Frequenz_Min_3D.Text) >= CDbl(TextBox_Frequenz_Max_3D.Text) Then
            TextBox_Frequenz_Min_3D.Text = "0.1"
            TextBox_Frequenz_Max_3D.Text = "1000"
        End If
        x_Achse_Start_Wert_S_Parameter = TextBox_Frequenz_Min_3D.Text
        x_Achse_Ende_Wert_S_Parameter = TextBox_Frequenz_Max_3D.Text

        ' The magnitude fallback depends on the y mode: log gets 0.1 to 1 so the axis never starts
        ' at zero, and linear gets 0 to 1. For example, min 2 and max 1 on a log axis becomes 0.1
        ' to 1.
        If CDbl(TextBox_Mag_Min_3D.Text) >= CDbl(TextBox_Mag_Max_3D.Text) Then
            If y_Achse_Log_3D_Simulation Then
                TextBox_Mag_Min_3D.Text = "0.1"
            Else
                TextBox_Mag_Min_3D.Text = "0"
            End If
            TextBox_Mag_Max_3D.Text = "1"
        End If
        y_Achse_Start_Wert_Mag_S_Parameter = TextBox_Mag_Min_3D.Text
        y_Achse_Ende_Wert_Mag_S_Parameter = TextBox_Mag_Max_3D.Text

        If CDbl(TextBox_Phase_Min_3D.Text) >= CDbl(TextBox_Phase_Max_3D.Text) Then
            TextBox_Phase_Min_3D.Text = "-180"
            TextBox_Phase_Max_3D.Text = "180"
        End If
        y_Achse_Start_Wert_Phase_S_Parameter = TextBox_Phase_Min_3D.Text
        y_Achse_Ende_Wert_Phase_S_Parameter = TextBox_Phase_Max_3D.Text

        Dim Font_Chart As Font = New Font("Arial", 8)

        zeichne_Chart_mit_Koordinaten(PictureBox_Mag_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, y_Achse_Log_3D_Simulation, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, "MHz", "u [V]", Font_Chart)
        zeichne_Chart_mit_Koordinaten(PictureBox_Phase_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, False, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, "MHz", "Phase", Font_Chart)
        Font_Chart.Dispose()

        ' When the list is Nothing, only the empty grids remain and the legend stays hidden.
        If Knoten_zum_Darstellen IsNot Nothing Then

            Dim Pen_Modell As Drawing.Pen
            Dim Größe_Legende As Integer
            Dim Werte() As String
            Dim Werte_separiert(,) As Double
            Dim i As Integer
            Dim Name_Legende() As String
            Dim Farbe_Legende() As Color

            ' One pen is reused for every node. Its colour, dash style and width are overwritten
            ' before each node is drawn, and it is disposed after the loop.
            Pen_Modell = New Drawing.Pen(Color.Black, 4)

            ' The legend arrays use the loop's upper bound of UBound - 1. With UBound 3 they have
            ' slots 0 to 2. With UBound 0, ReDim to -1 gives empty arrays.
            ReDim Name_Legende(UBound(Knoten_zum_Darstellen) - 1)
            ReDim Farbe_Legende(UBound(Knoten_zum_Darstellen) - 1)

            For n As Integer = 0 To UBound(Knoten_zum_Darstellen) - 1

                ' Tag is split on single spaces into a flat list that is read in triples. For
                ' example, "1 2 3 4 5 6 " splits into 7 parts with a trailing empty one, so UBound
                ' is 6 and the table gets 6/3-1 = 1, that is columns 0 and 1.
                Werte = Knoten_zum_Darstellen(n).Tag.split(" ")
                ReDim Werte_separiert(2, UBound(Werte) / 3 - 1)
                Größe_Legende = 0
                i = 0
                ' In the example, i takes the values 0 and 3 and stops at 6 because 6 > 5. The
                ' trailing empty part is therefore never converted.
                While i <= UBound(Werte) - 1
                    ' Each piece is converted to Double on assignment, so a non-numeric piece
                    ' throws here.
                    Werte_separiert(0, Größe_Legende) = Werte(i)
                    Werte_separiert(1, Größe_Legende) = Werte(i + 1)
                    Werte_separiert(2, Größe_Legende) = Werte(i + 2)
                    Größe_Legende += 1
                    i += 3
                End While

                'Legend erstellen

                Werte = Split(Knoten_zum_Darstellen(n).Name, "62suaMelluM")

                ' After Name is split on the separator string, parts 2, 3 and 4 are read as a
                ' Win32 colour, a DashStyle number and a pen width.
                Pen_Modell.Color = ColorTranslator.FromWin32(Werte(2))
                Pen_Modell.DashStyle = CInt(Werte(4))
                Pen_Modell.Width = CSng(Werte(3))
                Name_Legende(n) = Knoten_zum_Darstellen(n).Text
                ' The legend colour comes from the same part as the pen colour, so each legend
                ' entry matches its curve.
                Farbe_Legende(n) = ColorTranslator.FromWin32(Werte(2))

                'für alle Bauteile Funktion aufrufen

                zeichne_Chart_mit_Daten(PictureBox_Mag_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, y_Achse_Log_3D_Simulation, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, 1, Werte_separiert, Pen_Modell, Daten_Punkte_Spannung_Strom_Darstellen, 1)
                ' The phase call passes 2 where the magnitude call passes 1, along with
                ' Daten_Punkte_Phase_Darstellen and False for y log. Both calls share the same
                ' table and pen, so a node is drawn in the same style on both charts.
                zeichne_Chart_mit_Daten(PictureBox_Phase_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, False, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, 2, Werte_separiert, Pen_Modell, Daten_Punkte_Phase_Darstellen, 1)

            Next
            ' The pen is disposed only after the last node has been drawn on both charts.
            Pen_Modell.Dispose()

            ' With one entry in Knoten_zum_Darstellen, UBound is 0 and the arrays are empty, so
            ' the legend stays hidden.
            If Name_Legende.Length <> 0 Then
                PictureBox_3D_Legende.Visible = True
                zeichne_2D_legende(PictureBox_3D_Legende, Name_Legende, Farbe_Legende)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Works like the voltage routine but labels the magnitude axis "i [A]". At the end it shows
    ''' the legend whenever the list is not Nothing, with no check on the legend's length.
    ''' </summary>
    Sub zeichne_Strom_Daten_aus_3D()

        PictureBox_3D_Legende.Visible = False

        ' As in the voltage routine, an empty limit box ends the call before any CDbl conversion.
        If TextBox_Frequenz_Min_3D.Text = "" Or TextBox_Frequenz_Max_3D.Text = "" Or TextBox_Mag_Min_3D.Text = "" Or TextBox_Mag_Max_3D.Text = "" Or TextBox_Phase_Min_3D.Text = "" Or TextBox_Phase_Max_3D.Text = "" Then Exit Sub

        TreeView_3D.Focus()

        x_Achse_Log_3D_Simulation = RadioButton_X_Achse_Log.Checked
        y_Achse_Log_3D_Simulation = RadioButton2.Checked

        If x_Achse_Log_3D_Simulation = True And CDbl(TextBox_Frequenz_Min_3D.Text) <= 0 Then
            TextBox_Frequenz_Min_3D.Text = "1"
        End If
        If CDbl(TextBox_Frequenz_Min_3D.Text) >= CDbl(TextBox_Frequenz_Max_3D.Text) Then
            TextBox_Frequenz_Min_3D.Text = "0.1"
            TextBox_Frequenz_Max_3D.Text = "1000"
        End If
        x_Achse_Start_Wert_S_Parameter = TextBox_Frequenz_Min_3D.Text
        x_Achse_Ende_Wert_S_Parameter = TextBox_Frequenz_Max_3D.Text

        ' Uses the same mode-dependent fallback as the voltage routine: 0.1 to 1 for log and 0 to
        ' 1 for linear.
        If CDbl(TextBox_Mag_Min_3D.Text) >= CDbl(TextBox_Mag_Max_3D.Text) Then
            If y_Achse_Log_3D_Simulation Then
                TextBox_Mag_Min_3D.Text = "0.1"
            Else
                TextBox_Mag_Min_3D.Text = "0"
            End If
            TextBox_Mag_Max_3D.Text = "1"
        End If
        y_Achse_Start_Wert_Mag_S_Parameter = TextBox_Mag_Min_3D.Text
        y_Achse_Ende_Wert_Mag_S_Parameter = TextBox_Mag_Max_3D.Text

        If CDbl(TextBox_Phase_Min_3D.Text) >= CDbl(TextBox_Phase_Max_3D.Text) Then
            TextBox_Phase_Min_3D.Text = "-180"
            TextBox_Phase_Max_3D.Text = "180"
        End If
        y_Achse_Start_Wert_Phase_S_Parameter = TextBox_Phase_Min_3D.Text
        y_Achse_Ende_Wert_Phase_S_Parameter = TextBox_Phase_Max_3D.Text

        Dim Font_Chart As Font = New Font("Arial", 8)

        zeichne_Chart_mit_Koordinaten(PictureBox_Mag_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, y_Achse_Log_3D_Simulation, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, "MHz", "i [A]", Font_Chart)
        zeichne_Chart_mit_Koordinaten(PictureBox_Phase_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, False, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, "MHz", "Phase", Font_Chart)
        Font_Chart.Dispose()

        If Knoten_zum_Darstellen IsNot Nothing Then

            Dim Pen_Modell As Drawing.Pen
            Dim Größe_Legende As Integer
            Dim Werte() As String
            Dim Werte_separiert(,) As Double
            Dim i As Integer
            Dim Name_Legende() As String
            Dim Farbe_Legende() As Color

            Pen_Modell = New Drawing.Pen(Color.Black, 4)

            ReDim Name_Legende(UBound(Knoten_zum_Darstellen) - 1)
            ReDim Farbe_Legende(UBound(Knoten_zum_Darstellen) - 1)

            For n As Integer = 0 To UBound(Knoten_zum_Darstellen) - 1

                ' The Tag is unpacked into triples exactly as in zeichne_Spannungs_Daten_aus_3D.
                ' The same layout of spaces and numbers is required.
                Werte = Knoten_zum_Darstellen(n).Tag.split(" ")
                ReDim Werte_separiert(2, UBound(Werte) / 3 - 1)
                Größe_Legende = 0
                i = 0
                While i <= UBound(Werte) - 1
                    Werte_separiert(0, Größe_Legende) = Werte(i)
                    Werte_separiert(1, Größe_Legende) = Werte(i + 1)
                    Werte_separiert(2, Größe_Legende) = Werte(i + 2)
                    Größe_Legende += 1
                    i += 3
                End While

                'Legend erstellen

                Werte = Split(Knoten_zum_Darstellen(n).Name, "62suaMelluM")

                Pen_Modell.Color = ColorTranslator.FromWin32(Werte(2))
                Pen_Modell.DashStyle = CInt(Werte(4))
                Pen_Modell.Width = CSng(Werte(3))
                Name_Legende(n) = Knoten_zum_Darstellen(n).Text
                Farbe_Legende(n) = ColorTranslator.FromWin32(Werte(2))

                'für alle Bauteile Funktion aufrufen

                zeichne_Chart_mit_Daten(PictureBox_Mag_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, y_Achse_Log_3D_Simulation, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, 1, Werte_separiert, Pen_Modell, Daten_Punkte_Spannung_Strom_Darstellen, 1)
                zeichne_Chart_mit_Daten(PictureBox_Phase_3D, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, False, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, 2, Werte_separiert, Pen_Modell, Daten_Punkte_Phase_Darstellen, 1)

            Next
            Pen_Modell.Dispose()

            ' The legend is shown here even when the legend arrays are empty, which happens when
            ' the list has a single entry.
            PictureBox_3D_Legende.Visible = True
            zeichne_2D_legende(PictureBox_3D_Legende, Name_Legende, Farbe_Legende)

        End If

    End Sub

    ''' <summary>
    ''' Resets n and then every descendant, depth first, to white on black, whatever colours they
    ''' had. n is passed ByRef but is never reassigned.
    ''' </summary>
    Sub Suche_alle_Selektierten_Knoten_und_Loesche_Markierung_in_3_D(ByRef n As TreeNode)

        n.BackColor = Color.White
        n.ForeColor = Color.Black

        For Each m As TreeNode In n.Nodes
            Suche_alle_Selektierten_Knoten_und_Loesche_Markierung_in_3_D(m)
        Next

    End Sub

    ''' <summary>
    ''' Scans the children of the models node found by Treeview_3D_Modelle. A hit at this level ends
    ''' the whole search. A hit found deeper only ends that branch's call, so later top-level nodes
    ''' are still scanned.
    ''' </summary>
    Sub durchsuche_gesamtes_TreeView_nach_HashCode_und_de_selektiere_diesen_Hauptschleife(ByVal Hash_Nummer As Integer)

        For Each k As TreeNode In TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes

            ' The text before the first "/" is converted with CDbl here, while the selecting
            ' search uses CInt, which rounds. So "12.6" matches 13 when selecting but not when
            ' deselecting.
            If CDbl(CType(k.Tag.split("/"), String())(0)) = Hash_Nummer Then
                k.BackColor = Color.White
                k.ForeColor = Color.Black
                Exit Sub
            End If

            durchsuche_gesamtes_TreeView_nach_HashCode_und_de_selektiere_diesen_Unterschleife(k, Hash_Nummer)

        Next

    End Sub

    ''' <summary>
    ''' Checks each child before descending into it. Exit Sub on a hit stops only the remaining
    ''' siblings at this depth, not the callers.
    ''' </summary>
    Sub durchsuche_gesamtes_TreeView_nach_HashCode_und_de_selektiere_diesen_Unterschleife(ByRef n As TreeNode, ByVal Hash_Nummer As Integer)

        For Each m As TreeNode In n.Nodes

            If CDbl(CType(m.Tag.split("/"), String())(0)) = Hash_Nummer Then
                m.BackColor = Color.White
                m.ForeColor = Color.Black
                Exit Sub
            End If

            durchsuche_gesamtes_TreeView_nach_HashCode_und_de_selektiere_diesen_Unterschleife(m, Hash_Nummer)

        Next

    End Sub

    ''' <summary>
    ''' Mirrors the deselecting search but marks the match with Knoten_Selektiert_Back_Farbe and
    ''' white text.
    ''' </summary>
    Sub durchsuche_gesamtes_TreeView_nach_HashCode_und_selektiere_diesen_Hauptschleife(ByVal Hash_Nummer As Integer)

        For Each k As TreeNode In TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes

            ' CInt throws if the text before the first "/" is not numeric, and the same holds for
            ' the CDbl in the deselecting search.
            If CInt(CType(k.Tag.split("/"), String())(0)) = Hash_Nummer Then
                k.BackColor = Knoten_Selektiert_Back_Farbe
                k.ForeColor = Color.White
                Exit Sub
            End If

            durchsuche_gesamtes_TreeView_nach_HashCode_und_selektiere_diesen_Unterschleife(k, Hash_Nummer)

        Next

    End Sub

    ''' <summary>
    ''' Recurses exactly like the deselecting subloop. Only the colours written on a match differ.
    ''' </summary>
    Sub durchsuche_gesamtes_TreeView_nach_HashCode_und_selektiere_diesen_Unterschleife(ByRef n As TreeNode, ByVal Hash_Nummer As Integer)

        For Each m As TreeNode In n.Nodes

            If CInt(CType(m.Tag.split("/"), String())(0)) = Hash_Nummer Then
                m.BackColor = Knoten_Selektiert_Back_Farbe
                m.ForeColor = Color.White
                Exit Sub
            End If

            durchsuche_gesamtes_TreeView_nach_HashCode_und_selektiere_diesen_Unterschleife(m, Hash_Nummer)

        Next

    End Sub

End Class
