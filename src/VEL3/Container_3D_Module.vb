' Loads, saves and clears the 3D simulation project held in a tree view, builds frequency sweeps,
' and turns simulation output into current and voltage results. Lese_Projekt_in_Treeview_3D_neu
' reads the main file for the data folder and GUID, then calls Lese_Unterknoten_Daten once per
' list file, the settings file and each result folder; Speicher_Unterknoten_Daten,
' Speicher_Haupt_Daten and TreeView_3D_SaveSetData write the same layouts. Every tree access goes
' through the module's Treeview_3D_* index fields. Results pass through shared module arrays:
' Berechne_Spannungen_über_RLC_und_im_Baum_darstellen multiplies stored currents by RLC impedances
' from lese_NEC_Out_RLC_Daten and adds result nodes coloured from the table
' Lade_ini_File_3D_parameter fills.
Imports VEL_3M


Module Container_3D_Module

#Region "Definition der Allgemeinen Treeview Indexe im Container_3D"
    ''' <summary>
    ''' Positions of the top-level nodes of the 3D tree view. Every load, save and clear routine
    ''' here indexes t_view.Nodes with them, so they must match the tree before those routines run;
    ''' until assigned, all hold 0. Both results nodes need at least three children, which
    ''' Speicher_Haupt_Daten labels i(3D), i(f) and u(f) in that order.
    ''' </summary>
    Public Treeview_3D_Modelle, Treeview_3D_Ports, Treeview_3D_Quellen, Treeview_3D_RLC, Treeview_3D_GND_Plane, Treeview_3D_Simulations_Settings, Treeview_3D_Ergebnisse, Treeview_3D_Ergebnisse_tmp As Integer

    'Ergebnis Arrays der 3D Simulation
    Public Strom_Ergebnisse_nach_der_3D_Simulation(,,) As Double
    ''' <summary>
    ''' Berechne_Spannungen_über_RLC_und_im_Baum_darstellen reads dimension 1 as the model row,
    ''' dimension 2 as the frequency point and the last dimension as value slots. Slot 3 of
    ''' frequency point 0 carries the id compared with each RLC line, and slots 1 and 2 are the two
    ''' current parts passed to Mag_lin_Phase_in_re_im_complex.
    ''' </summary>
    Public Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(,,) As Double
    ''' <summary>
    ''' Sized by Berechne_Spannungen_über_RLC_und_im_Baum_darstellen to one row per RLC line, the
    ''' frequency points of the current array and five slots; Treeview_löschen shrinks it back to a
    ''' single element.
    ''' </summary>
    Public Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(,,) As Double

    'wenn ein Modell im Treeview "Treeview_3D_Modelle" angeclickt wird → nach einem vergebenen Hash Code, die Nodes im Treeview_Vorschau die dazugehören farblich heller machen → für das pic_Vorschau auch den roten Punkt auf unsichtbar stellen
    Public Vorschau_Elemente_Hash_Codes As Integer

#End Region

#Region "Zeichen Bereich (pic_Vorschau) Variablen"
    ''' <summary>
    ''' Inside erzeuge_Frequenz_Array_3D_Simualtion the parameter of the same name hides this array.
    ''' </summary>
    Public Punkte() As Integer
    Public Zeichenbereich_offset_links As Integer = 100
    Public Zeichenbereich_offset_rechts As Integer = 80
    Public Zeichenbereich_offset_oben As Integer = 40
    Public Zeichenbereich_offset_unten As Integer = 40
#End Region

#Region "copy_Knoten_Ergebnisse_3D() ReDim Preserve"
    Public copy_Knoten_Ergebnisse_3D(0) As TreeNode
#End Region

#Region "Diagramm Achsen und Linien Farben der 3D Simulation"
    ''' <summary>
    ''' Default diagram ranges for the 3D results: x from 0.1 to 1000 on a logarithmic axis,
    ''' magnitude 0 to 1 and phase -180 to 180 on linear axes.
    ''' </summary>
    Public x_Achse_Start_Wert_3D_Simulation As Double = 0.1
    Public x_Achse_Ende_Wert_3D_Simulation As Double = 1000
    Public y_Achse_Start_Wert_Mag_3D_Simulation As Double = 0
    Public y_Achse_Ende_Wert_Mag_3D_Simulation As Double = 1
    Public y_Achse_Start_Wert_Phase_3D_Simulation As Double = -180
    Public y_Achse_Ende_Wert_Phase_3D_Simulation As Double = 180
    Public x_Achse_Log_3D_Simulation As Boolean = True
    Public y_Achse_Log_3D_Simulation As Boolean = False
    ''' <summary>
    ''' Line colour table of RGB integers. It starts with exactly one slot because
    ''' Lade_ini_File_3D_parameter writes into the last slot and then grows the array; calling that
    ''' loader again appends a second copy. Berechne_Spannungen_über_RLC_und_im_Baum_darstellen
    ''' takes colours from it in turn.
    ''' </summary>
    Public Linien_Farben_3D_Simulation(0) As Integer
#End Region

#Region "Modell_Unterknoten_einfügen(unter einen Gruppen Knoten mit dem Namen im Treeview → neue Unternodes)"
    ''' <summary>
    ''' neuen Knoten unter dem Gruppenknoten mit dem angegebenen Namen anfügen
    ''' Verzweigung in 2nd Ebene
    ''' </summary>
    ''' <param name="tree">Treeview</param>
    ''' <param name="Modell_Art">Index des Hauptknotens, unter dem der Gruppenknoten gesucht wird</param>
    Public Sub Modell_Unterknoten_einfügen_in_eine_Gruppe(ByVal tree As TreeView, ByVal Modell_Art As Integer, ByVal Namen_für_das_Modell As String, ByVal Eigenschaften_für_das_Modell As String, ByVal ID_Hash_Code As String, ByVal GruppenknotenName As String)

        ' The new node carries the display name as Text, the property string as Name and the id as
        ' Tag, the same three fields TreeView_3D_SaveSetData writes for each node.
        Dim a As New TreeNode
        a.Text = Namen_für_das_Modell
        a.Name = Eigenschaften_für_das_Modell
        a.Tag = ID_Hash_Code

        Dim oRoot As Object
        ' Only direct children of the main node at index Modell_Art are searched, late-bound
        ' through Object. The first child whose Text equals GruppenknotenName exactly, case
        ' included, receives the node; if none matches, the node is dropped without notice.
        For Each oRoot In tree.Nodes(Modell_Art).Nodes
            If oRoot.text = GruppenknotenName Then
                ' oRoot.index addresses the same child that matched, so the node lands one level
                ' below the group.
                tree.Nodes(Modell_Art).Nodes(oRoot.index).nodes.Add(a)
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "3D Simulations Frequenz_Array berechnen"
    ''' <summary>
    ''' Returns a Decimal array of frequencies for the named distribution; any other Verteilung
    ''' returns the initial one-element array holding 0. Both log modes run the same decade grid,
    ''' and the fine mode adds extra points inside the bands whose checkboxes on Container_3D are
    ''' ticked.
    ''' </summary>
    Public Function erzeuge_Frequenz_Array_3D_Simualtion(ByVal x_Start_Value As Double, ByVal x_Ende_Value As Double, ByVal Punkte As Integer, ByVal Verteilung As String) As Array
        Dim k As Single
        Dim Zehner_pot_wert As Single
        Dim Hilfs_F_Value_ As Decimal
        Dim F_Array(0) As Decimal
        Dim Vergleichs_Wert As Double
        Dim Kommastelle_Bei_Vergleichs_Wert_1_10 As Integer
        Dim Neuer_Startwert As Decimal

        Select Case Verteilung
            Case "Linear sweep"
                ' Linear sweep gives Punkte + 1 values including both ends: start 0, end 10,
                ' Punkte 5 gives step 2 and 0, 2, 4, 6, 8, 10. Punkte 0 leaves only the start
                ' value because the loop below does not run.
                ReDim F_Array(Punkte)
                F_Array(0) = x_Start_Value

                Dim Schrittweite As Double
                Schrittweite = (x_Ende_Value - x_Start_Value) / Punkte

                ' Each value is built from the previous one, so rounding in Schrittweite adds up
                ' and the last entry may differ slightly from x_Ende_Value; the Decimal loop
                ' counter serves as the array index.
                For Hilfs_F_Value_ = 1 To Punkte
                    F_Array(Hilfs_F_Value_) = F_Array(Hilfs_F_Value_ - 1) + Schrittweite
                Next Hilfs_F_Value_

            Case "Log Grid sweep"
                ' Below 10 the grid keeps the exact start and steps by the start's own decade;
                ' from 10 up the start is first rounded up onto the grid in the Else branch.
                If x_Start_Value < 10 Then
                    'Suche unter welcher 10 hoch k Zahl der Startwert liegt
                    For k = 0 To 100
                        ' Finds the smallest power of ten that lifts the start to at least 1:
                        ' start 0.05 stops at k = 2 and Vergleichs_Wert = 100, so the first step
                        ' is 1/100 = 0.01; start 3 stops at k = 0 and steps by 1. The search
                        ' expects a start above zero.
                        Vergleichs_Wert = 10 ^ k
                        If Vergleichs_Wert * x_Start_Value >= 1 Then
                            Exit For
                        End If
                    Next k
                    Kommastelle_Bei_Vergleichs_Wert_1_10 = k
                    Neuer_Startwert = x_Start_Value
                Else
                    '10 hoch k Wert als divisor des Startwerts suchen mit divisor ergebniss <1
                    For k = 0 To 100
                        ' Finds the smallest power of ten above the start: 220 gives k = 3 and
                        ' Zehner_pot_wert = 1000, and exactly 100 also gives 1000, because 100/100
                        ' is not below 1; the start then stays 100 with a step of 100.
                        Zehner_pot_wert = 10 ^ k
                        If x_Start_Value / Zehner_pot_wert < 1 Then Exit For
                    Next k
                    Vergleichs_Wert = 10
                    Kommastelle_Bei_Vergleichs_Wert_1_10 = 1
                    ' From 10 up, the start is scaled into 0.x by the smallest power of ten above
                    ' it, rounded up to one decimal and scaled back. 220
                    ' gives 0.22, rounded up 0.3, so 300, with a first step of
                    ' Zehner_pot_wert / 10 = 100. Neuer_Startwert therefore never drops below 10
                    ' in this branch.
                    Neuer_Startwert = Math.Ceiling(x_Start_Value * Vergleichs_Wert / Zehner_pot_wert) / Vergleichs_Wert
                    Neuer_Startwert = CSng(Neuer_Startwert) * Zehner_pot_wert
                    Vergleichs_Wert = Zehner_pot_wert / 10
                End If

                ' k is only a pass counter from here on; the step lives in Vergleichs_Wert and
                ' Neuer_Startwert holds the next grid value.
                k = 1
                Do
                    ' Absolute ceiling that ends the loop even for a huge x_Ende_Value, keeping
                    ' the Decimal sum far below its range limit.
                    If CDbl(Neuer_Startwert) >= 10 ^ 20 Then Exit Do

                    If x_Start_Value < 10 Then
                        ' Both sides are compared as Single, so a sum carrying a small rounding
                        ' error from the repeated additions still hits the decade mark. From 10^-6
                        ' to 10^0 the step unit is set outright. From 10^1 upward it is divided
                        ' by 10 at each decade, so the step 1/Vergleichs_Wert grows tenfold.
                        If CSng(Neuer_Startwert) = CSng(10 ^ -6) Then Vergleichs_Wert = 1000000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -5) Then Vergleichs_Wert = 100000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -4) Then Vergleichs_Wert = 10000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -3) Then Vergleichs_Wert = 1000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -2) Then Vergleichs_Wert = 100
                        If CSng(Neuer_Startwert) = CSng(10 ^ -1) Then Vergleichs_Wert = 10
                        If CSng(Neuer_Startwert) = 10 ^ 0 Then Vergleichs_Wert = 1
                        If CSng(Neuer_Startwert) = 10 ^ 1 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 2 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 3 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 4 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 5 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 6 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 7 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 8 Then Vergleichs_Wert /= 10
                    Else
                        ' From 10 up Vergleichs_Wert is the step itself and becomes the decade's
                        ' lower bound when a decade is reached: 300 with step 100 runs 300, 400 …
                        ' 1000, then steps by 1000. A start of 15 is rounded up to 20 and steps by
                        ' 10 until 100.
                        If CSng(Neuer_Startwert) = 10 ^ 2 Then Vergleichs_Wert = 100
                        If CSng(Neuer_Startwert) = 10 ^ 3 Then Vergleichs_Wert = 1000
                        If CSng(Neuer_Startwert) = 10 ^ 4 Then Vergleichs_Wert = 10000
                        If CSng(Neuer_Startwert) = 10 ^ 5 Then Vergleichs_Wert = 100000
                        If CSng(Neuer_Startwert) = 10 ^ 6 Then Vergleichs_Wert = 1000000
                        If CSng(Neuer_Startwert) = 10 ^ 7 Then Vergleichs_Wert = 10000000
                        If CSng(Neuer_Startwert) = 10 ^ 8 Then Vergleichs_Wert = 100000000
                    End If

                    ' Appends by filling the last slot and then growing by one, so the array
                    ' always ends in a spare slot that the ReDim after the loop removes. Because
                    ' the test sits at the bottom, the first grid value is written even when it
                    ' already lies above x_Ende_Value.
                    F_Array(UBound(F_Array)) = Neuer_Startwert
                    ReDim Preserve F_Array(UBound(F_Array) + 1)

                    ' Below 10 the step is 1/Vergleichs_Wert: start 0.05, end 2 gives 0.05, 0.06 …
                    ' 0.09, then 0.1, 0.2 … 0.9, then 1, 2. Values above x_Ende_Value are not
                    ' written, so the end appears only when it lies on the grid.
                    If x_Start_Value < 10 Then
                        Neuer_Startwert = CDec(Neuer_Startwert) + 1 / Vergleichs_Wert
                    Else
                        Neuer_Startwert = CDec(Neuer_Startwert) + Vergleichs_Wert
                    End If
                    k += 1
                Loop While CDbl(Neuer_Startwert) <= x_Ende_Value
                ' Drops the spare trailing slot, so the result holds only written values.
                ReDim Preserve F_Array(UBound(F_Array) - 1)

            ' Same start search and decade grid as Log Grid sweep; the difference is the band
            ' blocks run after each grid value is stored.
            Case "Log Grid fine sweep"
                'WICHTIG : UNTERSCHIED Log Grid sweep / Log Grid fine sweep !
                'für Log Grid fine sweep werden zu den 10 hoch n Werten in den angewählten Bereichen noch Zwischenwerte eingefügt
                If x_Start_Value < 10 Then
                    'Suche unter welcher 10 hoch k Zahl der Startwert liegt
                    For k = 0 To 100
                        Vergleichs_Wert = 10 ^ k
                        If Vergleichs_Wert * x_Start_Value >= 1 Then
                            Exit For
                        End If
                    Next k
                    Kommastelle_Bei_Vergleichs_Wert_1_10 = k
                    Neuer_Startwert = x_Start_Value
                Else
                    '10 hoch k Wert als divisor des Startwerts suchen mit divisor ergebniss <1
                    For k = 0 To 100
                        Zehner_pot_wert = 10 ^ k
                        If x_Start_Value / Zehner_pot_wert < 1 Then Exit For
                    Next k
                    Vergleichs_Wert = 10
                    Kommastelle_Bei_Vergleichs_Wert_1_10 = 1
                    Neuer_Startwert = Math.Ceiling(x_Start_Value * Vergleichs_Wert / Zehner_pot_wert) / Vergleichs_Wert
                    Neuer_Startwert = CSng(Neuer_Startwert) * Zehner_pot_wert
                    Vergleichs_Wert = Zehner_pot_wert / 10
                End If

                k = 1
                Do
                    If CDbl(Neuer_Startwert) >= 10 ^ 20 Then Exit Do

                    If x_Start_Value < 10 Then
                        If CSng(Neuer_Startwert) = CSng(10 ^ -6) Then Vergleichs_Wert = 1000000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -5) Then Vergleichs_Wert = 100000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -4) Then Vergleichs_Wert = 10000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -3) Then Vergleichs_Wert = 1000
                        If CSng(Neuer_Startwert) = CSng(10 ^ -2) Then Vergleichs_Wert = 100
                        If CSng(Neuer_Startwert) = CSng(10 ^ -1) Then Vergleichs_Wert = 10
                        If CSng(Neuer_Startwert) = 10 ^ 0 Then Vergleichs_Wert = 1
                        If CSng(Neuer_Startwert) = 10 ^ 1 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 2 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 3 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 4 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 5 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 6 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 7 Then Vergleichs_Wert /= 10
                        If CSng(Neuer_Startwert) = 10 ^ 8 Then Vergleichs_Wert /= 10
                    Else
                        If CSng(Neuer_Startwert) = 10 ^ 2 Then Vergleichs_Wert = 100
                        If CSng(Neuer_Startwert) = 10 ^ 3 Then Vergleichs_Wert = 1000
                        If CSng(Neuer_Startwert) = 10 ^ 4 Then Vergleichs_Wert = 10000
                        If CSng(Neuer_Startwert) = 10 ^ 5 Then Vergleichs_Wert = 100000
                        If CSng(Neuer_Startwert) = 10 ^ 6 Then Vergleichs_Wert = 1000000
                        If CSng(Neuer_Startwert) = 10 ^ 7 Then Vergleichs_Wert = 10000000
                        If CSng(Neuer_Startwert) = 10 ^ 8 Then Vergleichs_Wert = 100000000
                    End If

                    F_Array(UBound(F_Array)) = Neuer_Startwert
                    ReDim Preserve F_Array(UBound(F_Array) + 1)

                    ' For a grid value v from 0.01 to below 0.1, with its checkbox ticked, adds v
                    ' plus thousandths: 0.05 gives 0.051, 0.052 … 0.059. When a fine value reaches
                    ' x_Ende_Value, Neuer_Startwert is set to 0.09, so the following step of 0.01
                    ' moves it to 0.1 and the Loop While test decides whether the sweep goes on.
                    If CDbl(Neuer_Startwert) >= 0.01 And CDbl(Neuer_Startwert) < 0.1 And Container_3D.CheckBox_3D_001_01MHZ_fine.Checked = True Then
                        'feine Verteilung zwischen 0,01 und 0,1
                        For Vorkommastelle As Double = 0.01 To 0.09 Step 0.01
                            F_Array(UBound(F_Array)) = CDec(Neuer_Startwert) + Vorkommastelle / 10
                            ReDim Preserve F_Array(UBound(F_Array) + 1)

                            If CDbl(Neuer_Startwert) + Vorkommastelle / 10 >= x_Ende_Value Then
                                Neuer_Startwert = 0.09
                                Exit For
                            End If
                        Next
                    End If
                    ' Same scheme one decade up: grid value 0.3 gives 0.31 … 0.39; reaching the
                    ' end sets 0.9, whose step of 0.1 leads to 1.
                    If CDbl(Neuer_Startwert) >= 0.1 And CDec(Neuer_Startwert) < 1 And Container_3D.CheckBox_3D_01_1MHZ_fine.Checked = True Then
                        'feine Verteilung zwischen 0,1 und 1
                        For Vorkommastelle As Double = 0.1 To 0.9 Step 0.1
                            F_Array(UBound(F_Array)) = CDec(Neuer_Startwert) + Vorkommastelle / 10
                            ReDim Preserve F_Array(UBound(F_Array) + 1)
                            If CDbl(Neuer_Startwert) + Vorkommastelle / 10 >= x_Ende_Value Then
                                Neuer_Startwert = 0.9
                                Exit For
                            End If
                        Next
                    End If
                    ' Grid value 2 gives 2.1 … 2.9; reaching the end sets 9, whose step of 1 leads
                    ' to 10.
                    If CDec(Neuer_Startwert) >= 1 And CDec(Neuer_Startwert) < 10 And Container_3D.CheckBox_3D_1_10MHZ_fine.Checked = True Then
                        'feine Verteilung zwischen 1 und 10
                        For Vorkommastelle As Double = 1 To 9 Step 1
                            F_Array(UBound(F_Array)) = CDec(Neuer_Startwert) + Vorkommastelle / 10
                            ReDim Preserve F_Array(UBound(F_Array) + 1)

                            If CDbl(Neuer_Startwert) + Vorkommastelle / 10 >= x_Ende_Value Then
                                Neuer_Startwert = 9
                                Exit For
                            End If
                        Next
                    End If
                    ' This block writes every integer after the stored value up to 100 in one pass and then always
                    ' moves Neuer_Startwert to 100. Because the next block tests for at least 100,
                    ' the 100–1000 band runs in the same pass when its box is checked.
                    If CDec(Neuer_Startwert) >= 10 And CDec(Neuer_Startwert) < 100 And Container_3D.CheckBox_3D_10_100MHZ_fine.Checked = True Then
                        'feine Verteilung zwischen 10 und 100 in 1er Schritten von 11 bis 100
                        For Vorkommastelle As Double = Math.Floor(CDbl(Neuer_Startwert)) + 1 To 100 Step 1
                            ' Starts at the integer after the stored grid value, so grid value 10
                            ' gives 11, 12 … 100 with 100 included.
                            F_Array(UBound(F_Array)) = CDec(Vorkommastelle)
                            ReDim Preserve F_Array(UBound(F_Array) + 1)
                            ' Writes first, then tests, so an end of 55.5 still stores 56 before
                            ' the block stops.
                            If Vorkommastelle >= x_Ende_Value Then
                                Neuer_Startwert = 100
                                Exit For
                            End If
                        Next Vorkommastelle
                        Neuer_Startwert = 100
                    End If
                    ' This block writes 102, 104 … 998, or stops at the first value at or above
                    ' x_Ende_Value, and then always appends x_Ende_Value itself, or 1000 when the
                    ' end lies higher. An end that lies on this grid, such as 500, is therefore
                    ' written twice.
                    If CDec(Neuer_Startwert) >= 100 And CDec(Neuer_Startwert) < 1000 And Container_3D.CheckBox_3D_100_1000MHZ_fine.Checked = True Then
                        'feine Verteilung zwischen 100 und 1000 in 2er Schritten von 102 bis 998
                        For Vorkommastelle As Double = 102 To 998 Step 2
                            ' The band always starts at 102, whatever value inside 100–1000
                            ' triggered it; from a start of 300 in the start-from-10 branch, 300
                            ' is followed by 102, 104 ….
                            F_Array(UBound(F_Array)) = CDec(Vorkommastelle)
                            ReDim Preserve F_Array(UBound(F_Array) + 1)
                            ' Writes first, then tests, so an end of 501 stores 502 and then,
                            ' after the loop, 501.
                            If Vorkommastelle >= x_Ende_Value Then
                                Neuer_Startwert = 1000
                                Exit For
                            End If
                        Next Vorkommastelle

                        'am Schluß noch den eigentlichen Endfrequenz wert anfügen (höchstens 1000)
                        F_Array(UBound(F_Array)) = CDec(Math.Min(x_Ende_Value, 1000))
                        ReDim Preserve F_Array(UBound(F_Array) + 1)
                        Neuer_Startwert = 1000  'weiter mit dem nächsten Wert oberhalb von 1000
                    End If

                    If x_Start_Value < 10 Then
                        ' The step is added to the possibly moved Neuer_Startwert, using the
                        ' Vergleichs_Wert chosen at the top of this pass.
                        Neuer_Startwert = CDec(Neuer_Startwert) + 1 / Vergleichs_Wert
                    Else
                        Neuer_Startwert = CDec(Neuer_Startwert) + Vergleichs_Wert
                    End If
                    k += 1
                Loop While CDbl(Neuer_Startwert) <= x_Ende_Value
                ' Drops the spare trailing slot left by the last append.
                ReDim Preserve F_Array(UBound(F_Array) - 1)

            Case Else

        End Select
        Return F_Array
    End Function
#End Region

#Region "3D Simulations Spannung und Impedanz über RLC Knoten im Treeview berechnen und darstellen → evtl. für die einpunkt Berechunung verwendbar"
    ''' <summary>
    ''' Needs Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz filled and RLC_Daten holding the
    ''' lines from lese_NEC_Out_RLC_Daten. For each RLC line it finds the current rows whose id
    ''' equals the line's first field, multiplies their current by the line's second field, stores
    ''' the voltage per frequency point, and adds a result node when a tree node carries the
    ''' matching id.
    ''' </summary>
    Public Sub Berechne_Spannungen_über_RLC_und_im_Baum_darstellen(ByVal t_view As TreeView, ByVal RLC_Daten As Array)
        ' Runs of separators count as one because empty entries are dropped, so field 0 is the id
        ' and field 1 the impedance value.
        Dim Scheidezeichen_in_RLC_Daten() As String = {",", " ", vbTab}
        Dim RLC_Daten_Ohne_Sonderzeichen() As String

        ' Dimension 2 is sized from the current array, so both arrays share frequency-point
        ' indexes.
        ReDim Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(UBound(RLC_Daten), UBound(Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 2), 4)
        'Index 3 (letzte Dimension):
        '0: Wert aus Strom_Ergebnisse (Index 0)
        '1/2: die beiden Teile der Spannung U = I * Z
        '3: Wert aus Strom_Ergebnisse (Index 3)
        '4: Index des zugehörigen Strom Modells

        Dim Pfad_Array_Index As Integer = -1
        Dim Frequenz_Schritt_Zähler As Integer = 0    'laufende Nummer bei jedem neuen RLC Modell ++
        Dim RLC_Daten_Node_ID As String = "nix"
        Dim Aktuele_Strom_Frequenz As Integer
        Dim Frequenz_Punkt As Integer
        Dim Netzwerk_Impedanz_re As String
        Dim Spannung_mag_lin_Phase_Split() As String

        Dim TreeView_RLC_Selected_Node As Integer  'Zeiger auf den Node → aktueller Simualtionsstand
        For TreeView_RLC_Selected_Node = 0 To UBound(RLC_Daten)   '→ alle RLC Netzwerke mit Index abarbeiten
            RLC_Daten_Ohne_Sonderzeichen = RLC_Daten(TreeView_RLC_Selected_Node).Split(Scheidezeichen_in_RLC_Daten, StringSplitOptions.RemoveEmptyEntries)
            Frequenz_Schritt_Zähler += 1
            ' Every model row is tested; when several rows carry the same id, the last one
            ' overwrites the voltage written by earlier ones.
            For Aktuele_Strom_Frequenz = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 1)
                RLC_Daten_Node_ID = "nix"
                For Frequenz_Punkt = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz, 2)
                    ' The id test depends only on the model row but is repeated for each frequency
                    ' point; the string field is converted to a number for the comparison with the
                    ' Double, so it must be numeric.
                    If Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(Aktuele_Strom_Frequenz, 0, 3) = RLC_Daten_Ohne_Sonderzeichen(0) Then
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(TreeView_RLC_Selected_Node, Frequenz_Punkt, 0) = Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(Aktuele_Strom_Frequenz, Frequenz_Punkt, 0)

                        'die gesamte Spannung des RLC Modells wird mit U = I * Z(des Modells) berechnet
                        Dim Strom_mag_lin_phase_in_re_im As String = Modul_Komplex_Rechnen.Mag_lin_Phase_in_re_im_complex(Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(Aktuele_Strom_Frequenz, Frequenz_Punkt, 1) & "i" & Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(Aktuele_Strom_Frequenz, Frequenz_Punkt, 2))
                        Netzwerk_Impedanz_re = RLC_Daten_Ohne_Sonderzeichen(1) & "i0"  'die Impedanz des Netzwerks wird nur als Realteil in die Rechnung eingesetzt
                        Spannung_mag_lin_Phase_Split = Split(Modul_Komplex_Rechnen.re_im_nach_Mag_Lin_Phase_Complex(Modul_Komplex_Rechnen.mul_complex(Strom_mag_lin_phase_in_re_im, Netzwerk_Impedanz_re)), "i")
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(TreeView_RLC_Selected_Node, Frequenz_Punkt, 1) = CDbl(Spannung_mag_lin_Phase_Split(0))
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(TreeView_RLC_Selected_Node, Frequenz_Punkt, 2) = CDbl(Spannung_mag_lin_Phase_Split(1))

                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(TreeView_RLC_Selected_Node, Frequenz_Punkt, 3) = Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(Aktuele_Strom_Frequenz, Frequenz_Punkt, 3)
                        Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(TreeView_RLC_Selected_Node, Frequenz_Punkt, 4) = Aktuele_Strom_Frequenz
                    End If
                Next
            Next

            ' RLC_Daten_Node_ID is reset for each model row and not changed inside the loops, so
            ' this lookup runs for every RLC line.
            If RLC_Daten_Node_ID = "nix" Then
                For Each Knoten As Object In t_view.Nodes(Treeview_3D_RLC).Nodes
                    If InStr(Knoten.Name, ",vergebener Tag :") Then
                        ' Extracts the id after the last comma of the node Name: for a Name such
                        ' as "R1,vergebener Tag :7", the text before that comma and the marker are
                        ' removed, leaving "7", which is compared with slot 3 stored for frequency
                        ' point 0. If no current row matched, that slot still holds 0.
                        If Replace(Replace(Knoten.Name, Knoten.Name.Substring(0, InStrRev(Knoten.Name, ",") - 1), ""), ",vergebener Tag :", "") = Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(TreeView_RLC_Selected_Node, 0, 3).ToString Then
                            RLC_Daten_Node_ID = Knoten.Text
                            Exit For
                        End If
                    End If
                Next
            End If

            '###################################################
            'treeview um den RLC Knoten erweitern
            If Not RLC_Daten_Node_ID = "nix" Then
                ' Colours are taken in turn and wrap to index 0; with the 124-entry generated
                ' table (upper bound 123) indexes 0 to 121 are used before the wrap.
                Pfad_Array_Index += 1
                If Pfad_Array_Index >= UBound(Linien_Farben_3D_Simulation) - 1 Then Pfad_Array_Index = 0

                Dim a As New TreeNode
                a.Text = RLC_Daten_Node_ID
                ' Name packs the model index from slot 4 and the chosen colour between copies of a
                ' fixed separator string, followed by two constant fields; Tag keeps the RLC row
                ' so the voltage array row can be found again.
                a.Name = "Seg Nr.: " & Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(TreeView_RLC_Selected_Node, 0, 4).ToString & "62suaMelluMpfad_der_Datei62suaMelluM" & Linien_Farben_3D_Simulation(Pfad_Array_Index) & "62suaMelluM262suaMelluM0"
                a.Tag = TreeView_RLC_Selected_Node.ToString
                a.SelectedImageIndex = 0
                a.ImageIndex = 0
                ' Add the new node below
                t_view.Nodes(Treeview_3D_Ergebnisse).Nodes(2).Nodes.Add(a)
            End If
        Next
    End Sub
#End Region

#Region "3D Simulation : Linien_Farben_3D_Simulation() mit Inhalt füllen"
    ''' <summary>
    ''' lese Farben_in_der_3D_Simulation aus einem ini_File aus → wenn es das File nicht gibt erzeuge eine neue 3D Farbtabelle
    ''' </summary>
    Public Sub Lade_ini_File_3D_parameter()
        ' The colour table lives beside the executable in the ini subfolder and is created there
        ' when missing.
        Dim Datei_Name As String = Application.StartupPath & "\ini\3D_Parameter_Color.ini"
        Dim fs1 As IO.FileStream
        Dim r1 As IO.StreamReader
        Dim Fields
        'erst einlesen des File

        If IO.File.Exists(Datei_Name) Then
            fs1 = New IO.FileStream(Datei_Name, IO.FileMode.Open, IO.FileAccess.Read)
            r1 = New IO.StreamReader(fs1)

            ' Each line contributes its first space-separated field, converted to Integer on
            ' assignment; the other fields are ignored. The array must still have its initial
            ' single slot, since the append writes into the last slot and then grows it.
            Do Until r1.Peek = -1
                Fields = Split(r1.ReadLine, " ")
                Linien_Farben_3D_Simulation(UBound(Linien_Farben_3D_Simulation)) = Fields(0)
                ReDim Preserve Linien_Farben_3D_Simulation(UBound(Linien_Farben_3D_Simulation) + 1)
            Loop
            r1.Close()
            r1.Dispose()
            fs1.Close()
            fs1.Dispose()

            ' Removes the spare slot left by the append; an empty file leaves an empty array with
            ' upper bound -1.
            ReDim Preserve Linien_Farben_3D_Simulation(UBound(Linien_Farben_3D_Simulation) - 1)

        Else
            'nur wenn kein ini File vorhanden ist wird eine neue Farbverteilung erzeugt !

            '############################################
            'Farbtabelle aufbauen für die Linien in der 3D Simulation
            '125 Farben = 5 x 5 x 5 (0/63/126/189/252)
            '############################################

            Dim RedI As Integer
            Dim BlueI As Integer
            Dim GreenI As Integer
            Dim Zähler As Integer = 0
            Dim Farb_Array(125) As Integer        'Array mit 63-er Stufen aufbauen rot/grün/blau 3_fach verschachtelt
            ' Five levels per channel (0, 63, 126, 189, 252) give 125 colours in slots 0 to 124,
            ' blue varying fastest; slot 125 stays 0. RGB puts red in the low byte, so slot 1, (0,
            ' 0, 63), is 63 × 65536 = 4128768.
            For RedI = 0 To 255 Step 63
                For GreenI = 0 To 255 Step 63
                    For BlueI = 0 To 255 Step 63
                        Farb_Array(Zähler) = RGB(RedI, GreenI, BlueI)           'dezimalwert holen
                        Zähler += 1
                    Next
                Next
            Next

            fs1 = New IO.FileStream(Datei_Name, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            Dim w1 As New IO.StreamWriter(fs1)

            ' Writes slots 1 to 124 only, leaving out black in slot 0 and the unfilled slot 125,
            ' so the file holds 124 lines of the form "colour 2 0".
            For RedI = 1 To UBound(Farb_Array) - 1
                w1.WriteLine(Farb_Array(RedI) & " 2 0")
            Next
            w1.Close()
            w1.Dispose()
            fs1.Close()
            fs1.Dispose()
            ' Short pause after closing before the same file is opened again for reading.
            System.Threading.Thread.Sleep(200)


            ' Reads the new file back with the same loop as the first branch, so both paths fill
            ' the table in the same way.
            fs1 = New IO.FileStream(Datei_Name, IO.FileMode.Open, IO.FileAccess.Read)
            r1 = New IO.StreamReader(fs1)

            Do Until r1.Peek = -1
                Fields = Split(r1.ReadLine, " ")
                Linien_Farben_3D_Simulation(UBound(Linien_Farben_3D_Simulation)) = Fields(0)
                ReDim Preserve Linien_Farben_3D_Simulation(UBound(Linien_Farben_3D_Simulation) + 1)
            Loop
            r1.Close()
            r1.Dispose()
            fs1.Close()
            fs1.Dispose()

            ReDim Preserve Linien_Farben_3D_Simulation(UBound(Linien_Farben_3D_Simulation) - 1)

        End If
    End Sub
#End Region

#Region "3D Gesamtdaten laden"
    ''' <summary>
    ''' Unterknoten Daten eines Hauptknotens aus Datei(en) einlesen
    ''' -1: Knoten Datei / 0: Simulations Settings / 1: Strom Dateien / 2: Spannungs Dateien
    ''' </summary>
    Public Sub Lese_Unterknoten_Daten(ByVal spath As String, ByVal t_View As TreeView, ByVal Haupt_Knoten_Nummer As Integer, ByVal Unter_knoten_Nummer As Integer, ByVal Projekt_GUID As String)
        Dim PT_File As String() = Nothing                       'Daten aus File
        Dim Fields() As String
        Dim Gruppen_Knoten_Index As Integer
        Dim Zeile As Integer
        Dim Unterknoten As Integer

        ' File.ReadAllLines and Directory.GetFiles throw when the file or folder is missing, so
        ' every file and folder named by the caller must exist.
        Select Case Unter_knoten_Nummer
            Case -1
                PT_File = System.IO.File.ReadAllLines(spath)
                If Not PT_File Is Nothing Then
                    For Zeile = 0 To UBound(PT_File)
                        ' Fields follow TreeView_3D_SaveSetData: 0 depth, 1 direct child count, 5
                        ' Text, 6 Name, 7 Tag, 8 "Text : " plus Text. Only depth-1 lines are
                        ' handled directly; deeper lines are consumed by the group branch below or
                        ' skipped.
                        Fields = PT_File(Zeile).Split(ControlChars.Tab)
                        Dim Knoten As New TreeNode
                        ' Plain nodes get Tag 0, so saved Tag values are not restored. A GND_Plane
                        ' line instead overwrites the main node's existing first child, taking its
                        ' text from field 8 and its Tag from field 7.
                        If CDbl(Fields(0)) = 1 And Fields(6) <> "Modell_Gruppe" Then
                            If Fields(6) <> "GND_Plane" Then
                                Knoten.Text = Fields(5)
                                Knoten.Name = Fields(6)
                                Knoten.Tag = 0
                                t_View.Nodes(Haupt_Knoten_Nummer).Nodes.Add(Knoten)
                            Else
                                t_View.Nodes(Haupt_Knoten_Nummer).Nodes(0).Text = Replace(Fields(8), "Text : ", "")
                                t_View.Nodes(Haupt_Knoten_Nummer).Nodes(0).Name = "GND_Plane"
                                t_View.Nodes(Haupt_Knoten_Nummer).Nodes(0).Tag = Fields(7)
                            End If
                        End If
                        ' A group line creates the group node, then consumes the next Fields(1)
                        ' lines as its children by advancing Zeile inside the For loop; this
                        ' relies on the saver writing children directly after their group.
                        If Fields(6) = "Modell_Gruppe" Then
                            Gruppen_Knoten_Index = t_View.Nodes(Haupt_Knoten_Nummer).Nodes.Add(New TreeNode With {.Text = Fields(5), .Name = Fields(6), .Tag = 0})
                            For Unterknoten = 0 To CInt(Fields(1)) - 1
                                Dim Unter_Knoten As New TreeNode
                                Zeile += 1
                                Fields = PT_File(Zeile).Split(ControlChars.Tab)
                                Unter_Knoten.Text = Fields(5)
                                Unter_Knoten.Name = Fields(6)
                                Unter_Knoten.Tag = 0
                                t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Gruppen_Knoten_Index).Nodes.Add(Unter_Knoten)
                            Next
                        End If
                    Next
                End If

            Case 0                                  'Simulations Settings Daten einlesen
                PT_File = System.IO.File.ReadAllLines(spath)
                If Not PT_File Is Nothing Then
                    Container_3D.TextBox_3D_fstart.Text = PT_File(1)
                    Container_3D.TextBox_3D_fstop.Text = PT_File(2)
                    Container_3D.ComboBox_3D_f_step_Verteilung.SelectedIndex = CInt(PT_File(3))
                    Container_3D.TextBox_3D_step_Punkte_Anzahl.Text = PT_File(4)
                    Container_3D.CheckBox_3D_001_01MHZ_fine.Checked = CBool(PT_File(5))
                    Container_3D.CheckBox_3D_01_1MHZ_fine.Checked = CBool(PT_File(6))
                    Container_3D.CheckBox_3D_1_10MHZ_fine.Checked = CBool(PT_File(7))
                    Container_3D.CheckBox_3D_10_100MHZ_fine.Checked = CBool(PT_File(8))
                    Container_3D.CheckBox_3D_100_1000MHZ_fine.Checked = CBool(PT_File(9))
                    Container_3D.TextBox_3D_lambda_x.Text = PT_File(10)
                    Container_3D.TextBox_Anschlußdurchmesser.Text = PT_File(11)
                    Container_3D.TextBox_3D_min_Anzahl_für_Segmente_RLC.Text = PT_File(12)
                    Container_3D.TextBox_3D_min_Anzahl_für_Segmente_Quellen.Text = PT_File(13)
                End If

            Case 1                                  'Strom Files einlesen
                For Each Datei As String In System.IO.Directory.GetFiles(spath)
                    PT_File = System.IO.File.ReadAllLines(Datei)
                    If PT_File(0) = Projekt_GUID Then
                        Dim Knoten As New TreeNode
                        Knoten.Text = PT_File(1)
                        Knoten.Name = PT_File(2)
                        Knoten.Tag = PT_File(3)
                        t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes.Add(Knoten)
                    Else
                        Container_3D.Protokol_3D_TextBox.AppendText("ungültige Strom Daten in : " & spath & vbCrLf)
                    End If
                Next

            Case 2                                  'Spannungs Files einlesen
                For Each Datei As String In System.IO.Directory.GetFiles(spath)
                    PT_File = System.IO.File.ReadAllLines(Datei)
                    ' Same four-line format as the current files, added under the voltage child.
                    If PT_File(0) = Projekt_GUID Then
                        Dim Knoten As New TreeNode
                        Knoten.Text = PT_File(1)
                        Knoten.Name = PT_File(2)
                        Knoten.Tag = PT_File(3)
                        t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes.Add(Knoten)
                    Else
                        Container_3D.Protokol_3D_TextBox.AppendText("ungültige Spannungs Daten in : " & spath & vbCrLf)
                    End If
                Next
        End Select
    End Sub
#End Region

#Region "VEL3 Projekt einlesen"
    ''' <summary>
    ''' Zuerst die Hauptdaten einlesen → diese enthalten den Ordnernamen und die GUID des Projektes
    ''' </summary>
    ''' <param name="t_view">Project_Treeview, in welchen die einzelnen Projektdateien unter den Hauptknoten eingefügt werden.</param>
    ''' <param name="spath">Pfad der Hauptdatei des 3D_Projektes.</param>
    Public Function Lese_Projekt_in_Treeview_3D_neu(ByVal t_view As TreeView, ByVal spath As String) As Boolean
        ' Returns True as soon as the data folder exists; a failure in any of the following reads
        ' throws rather than returning False.
        Lese_Projekt_in_Treeview_3D_neu = False
        Dim PT_File As String() = Nothing                       'Daten aus File
        PT_File = System.IO.File.ReadAllLines(spath)

        If Not PT_File Is Nothing Then
            Dim Projekt_3D_Name As String = PT_File(1)
            Dim Projekt_GUID As String = PT_File(2)
            Dim Pfad = Modul_Datei_Operation.nur_Pfad(spath) & Projekt_3D_Name


            If Not Modul_Datei_Operation.ist_Folder_vorhanden(Pfad) Then
                MessageBox.Show("no folder with data found !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            Lese_Projekt_in_Treeview_3D_neu = True 'die Haupt_Datei ist korrekt vorhanden !

            'Modelle.txt
            Lese_Unterknoten_Daten(Pfad & "\Modelle.txt", t_view, Treeview_3D_Modelle, -1, Projekt_GUID)
            'Ports.txt
            Lese_Unterknoten_Daten(Pfad & "\Ports.txt", t_view, Treeview_3D_Ports, -1, Projekt_GUID)
            'Quellen.txt
            Lese_Unterknoten_Daten(Pfad & "\Quellen.txt", t_view, Treeview_3D_Quellen, -1, Projekt_GUID)
            'RLC.txt
            Lese_Unterknoten_Daten(Pfad & "\RLC.txt", t_view, Treeview_3D_RLC, -1, Projekt_GUID)
            'GND_Plane.txt
            Lese_Unterknoten_Daten(Pfad & "\GND.txt", t_view, Treeview_3D_GND_Plane, -1, Projekt_GUID)
            'Settings.txt
            'daten werden in den Container geladen
            Lese_Unterknoten_Daten(Pfad & "\Settings.txt", t_view, Treeview_3D_Simulations_Settings, 0, Projekt_GUID)
            'Ergebnisse
            Lese_Unterknoten_Daten(Pfad & "\Data\i_f\", t_view, Treeview_3D_Ergebnisse, 1, Projekt_GUID)
            ' The Data folders fill children 1 and 2 of the results node; the Data_Memory folders
            ' fill the same children of the temporary results node.
            Lese_Unterknoten_Daten(Pfad & "\Data\u_f\", t_view, Treeview_3D_Ergebnisse, 2, Projekt_GUID)
            Lese_Unterknoten_Daten(Pfad & "\Data_Memory\i_f\", t_view, Treeview_3D_Ergebnisse_tmp, 1, Projekt_GUID)
            Lese_Unterknoten_Daten(Pfad & "\Data_Memory\u_f\", t_view, Treeview_3D_Ergebnisse_tmp, 2, Projekt_GUID)
        End If


    End Function
#End Region

#Region "Strom Daten aus NEC.out lesen"
    ''' <summary>
    ''' Ströme eines Frequenzschrittes aus der NEC Ausgabe in das Strom_Array übernehmen
    ''' </summary>
    Public Sub lese_Strom_Daten(ByVal spath As String, ByVal Frquenz_Schritt_Nummer As Integer, ByRef Strom_Array As Array)
        Dim Zähler As Integer
        Dim Modell_Index As Integer
        Dim PT_File As String() = System.IO.File.ReadAllLines(spath)
        Dim Fields() As String
        Dim Trennzeichen() As String = {" "}
        Dim Strom_Daten_Vorhanden As Boolean = False
        For Zähler = 0 To UBound(PT_File)
            ' Once the header line is found the flag stays set, and for every later line the row
            ' five lines further down is read, so the header and the four lines after it are
            ' skipped. Reading stops at the first such row with two or fewer fields.
            If InStr(PT_File(Zähler), "-------- CURRENTS AND LOCATION --------") <> 0 Or Strom_Daten_Vorhanden Then
                Strom_Daten_Vorhanden = True
                Fields = PT_File(Zähler + 5).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                If UBound(Fields) <= 1 Then Exit For
                ' Rows whose field 1 is above 1 are matched against slot (m, 0, 0) of each model
                ' m; fields 8 and 9 go into slots 4 and 5 at the given frequency step, changing
                ' the caller's array in place.
                If CInt(Fields(1)) > 1 Then
                    For Modell_Index = 0 To UBound(Strom_Array)
                        If Fields(1) = Strom_Array(Modell_Index, 0, 0) Then
                            Strom_Array(Modell_Index, 4, Frquenz_Schritt_Nummer) = Fields(8)
                            Strom_Array(Modell_Index, 5, Frquenz_Schritt_Nummer) = Fields(9)
                        End If
                    Next
                End If
            End If
        Next
    End Sub
#End Region

#Region "3D Simulation : Strom_Ergebnisse_nach_der_3D_Simulation() mit Inhalt füllen / Index / Strom Daten / im Treeview[zweiter Schritt]"
    ''' <summary>
    ''' Strom Ergebnisse aus den Dateien 0.dat, 1.dat ... (je Datei ein Index der ersten Dimension) einlesen
    ''' je Zeile ein Index der zweiten Dimension, die Werte durch Komma getrennt
    ''' </summary>
    Public Sub Lese_Strom_Daten_Array(ByVal spath As String)
        ' The array must already be sized: its bounds, not the files, decide how many files, lines
        ' and fields are read, so a shorter file throws. Extra fields, such as the empty one after
        ' the trailing comma written by Speicher_Strom_Daten_Array, are ignored.
        For x_Frequenz_Knoten = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation)
            Dim Datei_name_mit_Dateiendung = spath & "\" & x_Frequenz_Knoten.ToString & ".dat"
            Dim PT_File As String() = Nothing                       'Daten aus File
            Dim Fields_Strom() As String
            PT_File = System.IO.File.ReadAllLines(Datei_name_mit_Dateiendung)
            For y_Richtungs_Knoten = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation, 2)   'Knotennummer aufsplitten
                Fields_Strom = PT_File(y_Richtungs_Knoten).Split(","c)
                For z_Modell_ID_Knoten = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation, 3)   'Knotennummer aufsplitten
                    ' CDbl parses with the current culture, the same culture the saver formats
                    ' with.
                    Strom_Ergebnisse_nach_der_3D_Simulation(x_Frequenz_Knoten, y_Richtungs_Knoten, z_Modell_ID_Knoten) = CDbl(Fields_Strom(z_Modell_ID_Knoten))
                Next
            Next
        Next
    End Sub
#End Region

#Region "Treeview löschen"
    Public Sub Treeview_löschen(ByVal t_view As TreeView)

        ' Model, source and RLC children are removed; the GND plane keeps its single child, reset
        ' to placeholder values, since Lese_Unterknoten_Daten writes a loaded GND plane into that
        ' existing child.
        t_view.Nodes(Treeview_3D_Modelle).Nodes.Clear() 'Modelle.txt
        t_view.Nodes(Treeview_3D_Quellen).Nodes.Clear() 'Quellen.txt
        t_view.Nodes(Treeview_3D_RLC).Nodes.Clear() 'RLC.txt
        t_view.Nodes(Treeview_3D_GND_Plane).Nodes.Item(0).Text = "not defined"
        t_view.Nodes(Treeview_3D_GND_Plane).Nodes.Item(0).Name = "not defined"
        t_view.Nodes(Treeview_3D_GND_Plane).Nodes.Item(0).Tag = "0/0"

        'Settings.txt
        t_view.Nodes(Treeview_3D_Simulations_Settings).Nodes.Clear()
        ' Only the children of the three result groups are cleared; the groups stay, as other
        ' routines address them by index.
        t_view.Nodes(Treeview_3D_Ergebnisse).Nodes(0).Nodes.Clear()
        t_view.Nodes(Treeview_3D_Ergebnisse).Nodes(1).Nodes.Clear()
        t_view.Nodes(Treeview_3D_Ergebnisse).Nodes(2).Nodes.Clear()

        ' The temporary results are cleared only when the user answers Yes.
        If MessageBox.Show("Sollen auch die Ergebnisse im Speicher gelöscht werden ?", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            t_view.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes.Clear()
            t_view.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes.Clear()
            t_view.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes.Clear()
        End If


        ' Each result array is reset to a single element, so every upper bound reads 0 afterwards.
        ReDim Strom_Ergebnisse_nach_der_3D_Simulation(0, 0, 0)                      'die berechneten Daten unter dem Button Ergebnisse berechnen
        ReDim Strom_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(0, 0, 0)       '------------------------------------------------------------
        ReDim Spannung_Ergebnisse_nach_der_3D_Simulation_über_Frequenz(0, 0, 0)    '------------------------------------------------------------

    End Sub
#End Region

#Region "Strom Daten speichern"
    ''' <summary>
    ''' Strom Ergebnisse in die Dateien 0.dat, 1.dat ... speichern (Gegenstück zu Lese_Strom_Daten_Array)
    ''' </summary>
    Public Sub Speicher_Strom_Daten_Array(ByVal spath As String)
        ' One file per index of dimension 1, named 0.dat, 1.dat …; FileMode.Create overwrites an
        ' existing file, while files with higher numbers from an earlier, larger array stay in the
        ' folder.
        For x_Frequenz_Knoten = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation)
            Dim Datei_name_mit_Dateiendung As String = spath & "\" & x_Frequenz_Knoten.ToString & ".dat"
            Dim fs1 As New IO.FileStream(Datei_name_mit_Dateiendung, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            Dim w1 As New IO.StreamWriter(fs1)
            Dim Zeile As String
            For y_Richtungs_Knoten = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation, 2)
                Zeile = ""
                For z_Modell_ID_Knoten = 0 To UBound(Strom_Ergebnisse_nach_der_3D_Simulation, 3)
                    ' Each value is followed by a comma, the last one included, so every line ends
                    ' in "," before the line break; numbers are formatted with the current
                    ' culture.
                    Zeile = Zeile & Strom_Ergebnisse_nach_der_3D_Simulation(x_Frequenz_Knoten, y_Richtungs_Knoten, z_Modell_ID_Knoten) & ","
                Next
                Zeile &= vbNewLine
                w1.Write(Zeile)
            Next
            w1.Close()
            fs1.Close()
            w1.Dispose()
            fs1.Dispose()
        Next
    End Sub
#End Region

#Region "Speicher_Haupt_3D_Daten"
    Public Sub Speicher_Haupt_Daten(spath As String, path_für_Ordner_mit_Daten As String, ByVal Projekt_GUID As String)
        Dim fs1 As New IO.FileStream(spath, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Dim w1 As New IO.StreamWriter(fs1)
        w1.Write("VEL3 3D Hauptdaten " & DateTime.Now & vbNewLine)
        w1.Write(path_für_Ordner_mit_Daten & vbNewLine)
        w1.Write(Projekt_GUID & vbNewLine)

        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        ' Reads the tree through Container_3D.TreeView_3D directly rather than a parameter,
        ' listing children 0, 1 and 2 of the results node in that order.
        w1.Write("#i(3D):" & Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(0).Nodes.Count & vbNewLine)

        Dim myNodes As TreeNode
        Dim Kombi_str As String = ""
        For Each myNodes In Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(0).Nodes
            ' Texts are joined with a trailing "/", so nodes A and B give "A/B/" and an empty
            ' group an empty line.
            Kombi_str = Kombi_str & myNodes.Text & "/"
        Next
        w1.Write(Kombi_str & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("#i(f):" & Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(1).Nodes.Count & vbNewLine)

        Kombi_str = ""
        For Each myNodes In Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(1).Nodes
            Kombi_str = Kombi_str & myNodes.Text & "/"
        Next
        w1.Write(Kombi_str & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("#u(f):" & Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(2).Nodes.Count & vbNewLine)
        Kombi_str = ""
        For Each myNodes In Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse).Nodes(2).Nodes
            Kombi_str = Kombi_str & myNodes.Text & "/"
        Next
        w1.Write(Kombi_str & vbNewLine)

        '#######################################################################
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        ' The same three groups follow for the temporary results node.
        w1.Write("#i(3D) Memory:" & Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes.Count & vbNewLine)

        Kombi_str = ""
        For Each myNodes In Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes
            Kombi_str = Kombi_str & myNodes.Text & "/"
        Next
        w1.Write(Kombi_str & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("#i(f) Memory:" & Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes.Count & vbNewLine)

        Kombi_str = ""
        For Each myNodes In Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes
            Kombi_str = Kombi_str & myNodes.Text & "/"
        Next
        w1.Write(Kombi_str & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("#u(f) Memory:" & Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes.Count & vbNewLine)

        Kombi_str = ""
        For Each myNodes In Container_3D.TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes
            Kombi_str = Kombi_str & myNodes.Text & "/"
        Next
        w1.Write(Kombi_str & vbNewLine)
        '#######################################################################


        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Write("###################" & vbNewLine)
        w1.Close()
        fs1.Close()
        w1.Dispose()
        fs1.Dispose()
    End Sub
#End Region

#Region "lese_NEC_Out_RLC_Daten()"
    ''' <summary>
    ''' RLC Daten aus NEC.out File auslesen → Die Impdedanzen der einzelnen RLC Modelle
    ''' </summary>
    ''' <param name="spath">NEC.out Dateiname und Pfad</param>
    ''' <returns>String-Array 1D mit den Zeilen der angeschlossenen RLC Modelle</returns>
    Public Function lese_NEC_Out_RLC_Daten(ByVal spath As String) As Array
        Dim Zähler As Integer
        Dim Array_RLC() As String
        ReDim Array_RLC(0)
        Dim RLC_Daten_Vorhanden As Boolean = False
        Dim PT_File As String() = System.IO.File.ReadAllLines(spath)
        Dim Teile_RLC_Modell() As String
        For Zähler = 0 To UBound(PT_File)
            ' Collection starts at the header line itself and ends at the first later line of
            ' length 0 or 1; every line in between, header included, is appended, keeping a spare
            ' slot at the end.
            If InStr(PT_File(Zähler), "------ STRUCTURE IMPEDANCE LOADING ------") Then
                RLC_Daten_Vorhanden = True
            End If
            If RLC_Daten_Vorhanden Then
                If PT_File(Zähler).Length <= 1 Then Exit For
                Array_RLC(UBound(Array_RLC)) = PT_File(Zähler)
                ReDim Preserve Array_RLC(UBound(Array_RLC) + 1)
            End If
        Next

        ' An upper bound of 2 or less means fewer than three lines were collected, and Nothing is
        ' returned.
        If UBound(Array_RLC) <= 2 Then
            Return Nothing
        End If
        'die ersten 3 gefundenen Zeilen des RLC-Datengebietes aus NEC-OUT enthalten Überschriften auf die verzichtet werden kann
        'die letzte leere Zeile auch nicht kopieren
        ReDim Teile_RLC_Modell(UBound(Array_RLC) - 4)
        ' Copies slots 3 to UBound - 1, dropping the header, the two heading lines and the spare
        ' slot: header, two headings and four data lines give upper bound 7 and a four-element
        ' result. Exactly three collected lines yield an empty array.
        For Zähler = 3 To UBound(Array_RLC) - 1
            Teile_RLC_Modell(Zähler - 3) = Array_RLC(Zähler)
        Next
        Return Teile_RLC_Modell

    End Function
#End Region

#Region "Ist_der_Name_schon_im_Treeview_vorhanden()"
    Public Function Ist_der_Name_schon_im_Treeview_vorhanden(ByVal Tree As TreeView, ByVal Name As String) As Boolean
        Dim k As Integer
        Ist_der_Name_schon_im_Treeview_vorhanden = False
        Dim node As TreeNode
        Dim x As Integer = -1
        ' Stops at the first top-level node whose Tag converts to 0. x is then always 0, so the
        ' texts compared are the children of the first top-level node, while the loop count comes
        ' from the matching node; the comparison ignores case.
        For Each node In Tree.Nodes
            If CInt(node.Tag) = 0 Then        'x: Index des Hauptknotens wo die Unternodes als Modelle vorhanden sein sollen
                x = CInt(node.Tag)
                For k = 0 To node.Nodes.Count - 1
                    If String.Compare(Name, Tree.Nodes(x).Nodes(k).Text, True) = 0 Then
                        Ist_der_Name_schon_im_Treeview_vorhanden = True
                        Exit Function
                    End If
                Next
                Exit For
            End If
        Next
    End Function
#End Region

#Region "Modell_Unterknoten_einfügen ohne Gruppeneinfügung"
    Public Sub Modell_Unterknoten_einfügen(ByVal tree As TreeView, ByVal Modell_Art As Integer, ByVal Namen_für_das_Modell As String, ByVal Eigenschaften_für_das_Modell As String, ByVal ID_Hash_Code As String)
        Dim a As New TreeNode
        a.Text = Namen_für_das_Modell
        a.Name = Eigenschaften_für_das_Modell
        a.Tag = ID_Hash_Code

        ' The node goes directly under the main node at index Modell_Art, with no group level.
        tree.Nodes(Modell_Art).Nodes.Add(a)
    End Sub
#End Region

#Region "3D Gesamtdaten speichern"
    Public Sub Speicher_Unterknoten_Daten(ByVal spath As String, ByVal t_View As TreeView, ByVal Haupt_Knoten_Nummer As Integer, ByVal Unter_knoten_Nummer As Integer, ByVal Projekt_GUID As String)
        Dim v As Integer
        Dim oRoot As TreeNode
        Select Case Unter_knoten_Nummer
            Case -1                                 'bei Treeview_Modelle, Treeview_Ports, Treeview_Quellen, Treeview_RLC und Treeview_GND_Plane müssen alle Subnodes gespeichert werden
                ' Print adds no line break of its own, so each line ends in the vbCr appended
                ' here, which File.ReadAllLines in Lese_Unterknoten_Daten accepts as a line end.
                ' OpenMode.Output replaces any existing file.
                v = FreeFile()                      'freie Filenummer → Rückgabe
                FileOpen(v, spath, OpenMode.Output)   'Output = schreiben
                For Each oRoot In t_View.Nodes(Haupt_Knoten_Nummer).Nodes
                    Print(v, TreeView_3D_SaveSetData(oRoot) & vbCr)
                    ' Each child is followed at once by all its descendants, depth first, so a
                    ' group's children come right after the group line, as the loader's group
                    ' branch expects.
                    TreeView_3D_save_alle_Knoten(v, oRoot)
                Next
                FileClose(v)

            Case 0                                  'Simulations Settings Daten speichern
                Dim fs1 As New IO.FileStream(spath, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
                Dim w1 As New IO.StreamWriter(fs1)

                ' The line order here must match the indexes read in Lese_Unterknoten_Daten case
                ' 0; inserting a field means shifting both.
                w1.Write(Projekt_GUID & vbNewLine)
                's.a. in Lese_Unterknoten_Daten
                w1.Write(Container_3D.TextBox_3D_fstart.Text & vbNewLine)
                w1.Write(Container_3D.TextBox_3D_fstop.Text & vbNewLine)
                w1.Write(Container_3D.ComboBox_3D_f_step_Verteilung.SelectedIndex & vbNewLine)
                w1.Write(Container_3D.TextBox_3D_step_Punkte_Anzahl.Text & vbNewLine)
                w1.Write(Container_3D.CheckBox_3D_001_01MHZ_fine.Checked & vbNewLine)
                w1.Write(Container_3D.CheckBox_3D_01_1MHZ_fine.Checked & vbNewLine)
                w1.Write(Container_3D.CheckBox_3D_1_10MHZ_fine.Checked & vbNewLine)
                w1.Write(Container_3D.CheckBox_3D_10_100MHZ_fine.Checked & vbNewLine)
                w1.Write(Container_3D.CheckBox_3D_100_1000MHZ_fine.Checked & vbNewLine)
                w1.Write(Container_3D.TextBox_3D_lambda_x.Text & vbNewLine)
                w1.Write(Container_3D.TextBox_Anschlußdurchmesser.Text & vbNewLine)
                w1.Write(Container_3D.TextBox_3D_min_Anzahl_für_Segmente_RLC.Text & vbNewLine)
                w1.Write(Container_3D.TextBox_3D_min_Anzahl_für_Segmente_Quellen.Text & vbNewLine)

                w1.Close()
                fs1.Close()
                w1.Dispose()
                fs1.Dispose()
                ' Half-second pause after the file is closed, before the caller continues.
                System.Threading.Thread.Sleep(500)



            Case 1                                  'Subtreeview_Results_I_f : alle Subnodes speichern
                'Speicherung von Strom Files
                If t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes.Count >= 1 Then
                    For x As Integer = 0 To t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes.Count - 1
                        Dim fs1 As New IO.FileStream(spath & "\" & x & ".txt", IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
                        Dim w1 As New IO.StreamWriter(fs1)
                        w1.Write(Projekt_GUID & vbNewLine)
                        w1.Write(t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes(x).Text & vbNewLine)
                        w1.Write(t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes(x).Name & vbNewLine)
                        w1.Write(t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes(x).Tag & vbNewLine)

                        w1.Close()
                        fs1.Close()
                        w1.Dispose()
                        fs1.Dispose()
                        ' Each file is followed by a half-second pause, so saving n nodes takes at
                        ' least n × 0.5 seconds.
                        System.Threading.Thread.Sleep(500)
                    Next
                End If

            Case 2                                  'Subtreeview_Results_U_f : alle Subnodes speichern
                'Speicherung von Spannungs Files
                If t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes.Count >= 1 Then
                    For x As Integer = 0 To t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes.Count - 1
                        Dim fs1 As New IO.FileStream(spath & "\" & x & ".txt", IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
                        Dim w1 As New IO.StreamWriter(fs1)
                        w1.Write(Projekt_GUID & vbNewLine)
                        w1.Write(t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes(x).Text & vbNewLine)
                        w1.Write(t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes(x).Name & vbNewLine)
                        w1.Write(t_View.Nodes(Haupt_Knoten_Nummer).Nodes(Unter_knoten_Nummer).Nodes(x).Tag & vbNewLine)

                        w1.Close()
                        fs1.Close()
                        w1.Dispose()
                        fs1.Dispose()
                        System.Threading.Thread.Sleep(500)
                    Next
                End If
        End Select
    End Sub


    Private Function TreeView_3D_SaveSetData(ByVal oNode As TreeNode) As String
        Dim Arr() As String
        ' Depth is the number of separators in FullPath: a node "Gruppe" under "Modelle" has
        ' FullPath "Modelle\Gruppe" and depth 1. The split assumes the tree's default "\"
        ' separator, and a "\" inside a node text raises the depth.
        Arr = oNode.FullPath.Split("\"c)
        With oNode
            ' Nine tab-separated fields: depth, direct child count, total descendant count, full
            ' path, index, Text, Name, Tag, and Text again behind "Text : ". A tab inside any text
            ' would shift the fields the loader reads.
            TreeView_3D_SaveSetData = CStr(Arr.Length - 1) & vbTab & CStr(.GetNodeCount(False)) & vbTab & CStr(.GetNodeCount(True)) & vbTab & .FullPath & vbTab & CStr(.Index) & vbTab & .Text & vbTab & .Name & vbTab & .Tag & vbTab & "Text : " & .Text
        End With
    End Function


    Public Sub TreeView_3D_save_alle_Knoten(ByVal f As Integer, ByRef n As TreeNode)
        'alle Unterknoten rekursiv speichern
        Dim c As TreeNode
        ' Pre-order recursion over all descendants, writing to the file number opened by
        ' Speicher_Unterknoten_Daten.
        For Each c In n.Nodes
            Print(f, TreeView_3D_SaveSetData(c) & vbCr)
            TreeView_3D_save_alle_Knoten(f, c)
        Next
    End Sub
#End Region

End Module
