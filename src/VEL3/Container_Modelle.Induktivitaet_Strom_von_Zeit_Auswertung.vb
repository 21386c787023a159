' Loads time-domain current recordings into the model tree and splits such curves into flat and
' sloped stretches using repeated straight-line fits. open_Strom_über_Zeit reads each chosen file
' and builds decimal x/y arrays according to the detected format. It hands them to
' erzeuge_einen_Knoten_Induktivitaet, which adds a file node with one data child under the second
' root node and makes that child the current inductance node. The three segment searches fit a
' degree-1 RegressionObject over windows that grow in 999-sample steps, and return the window's x
' values together with the fitted y values. Filter_Signal block-averages the y values, and
' erstelle_Unterknoten_Induktivitaet adds result curves beside an existing node; all of them share
' the form's tree, selection and line-style tables.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "Kern Induktivitaet Volleinteilung funktoinen --- neue Version"



    ' Einteilen in 3  Bereiche : Steigung = 0, Steigung <>0, Steigung wieder 0
    Sub suche_am_Ende_Bereich_wo_die_Werte_Konstant(ByVal X_Daten_in As Array, ByVal Y_Daten_in As Array, ByRef X_Daten_out As Array, ByRef Y_Daten_out As Array, ByRef Endpunkt As Integer)

        Dim Fehler_Schwelle_Steigung_L1 As Double = 0.001
        Dim Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht As Boolean = False

        Dim Max_Anzhal_durchlaeufe As Integer = 10
        Dim Anzhal_Durchlaufe As Integer = 0

        Dim i_Startpunkt As Integer = 0

        ' Endpunkt stays at the last index on every pass, so each window is anchored at the end of
        ' the data and grows backwards.
        Endpunkt = UBound(X_Daten_in)

        Dim Abtast_schritt_anzahl As Integer = 999
        ' Limits the pass count to about the number of whole 999-sample steps; for an upper bound
        ' of 9999 this gives CInt(10.009) = 10, and for bounds 999 to 1498 it gives 1, so only the
        ' first pass runs.
        Max_Anzhal_durchlaeufe = CInt(UBound(X_Daten_in) / Abtast_schritt_anzahl)

        Dim X0_Array(Endpunkt - i_Startpunkt) As Double
        Dim Y0_Array(Endpunkt - i_Startpunkt) As Double

        Anzhal_Durchlaufe = 1
        Do Until Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True

            Dim regresI As New RegressionObject()
            regresI.Degree = 1

            ' Window start for pass n is UBound - 999*n; with an upper bound of 9999, pass 1
            ' covers 9000..9999 and pass 2 covers 8001..9999. At least 1000 samples are needed to
            ' keep this index non-negative.
            i_Startpunkt = UBound(X_Daten_in) - Abtast_schritt_anzahl * Anzhal_Durchlaufe

            ReDim X0_Array(Endpunkt - i_Startpunkt)
            ReDim Y0_Array(Endpunkt - i_Startpunkt)

            ' Copies the window into zero-based local arrays and feeds the same points to the
            ' linear regression.
            For i = i_Startpunkt To Endpunkt
                X0_Array(i - i_Startpunkt) = X_Daten_in(i)
                Y0_Array(i - i_Startpunkt) = Y_Daten_in(i)
                regresI.XYAdd(X_Daten_in(i), Y_Daten_in(i))
            Next

            ' Replaces the copied y values with the fitted line, using regresI(1) as slope and
            ' regresI(0) as intercept, so the output carries the straight-line fit rather than the
            ' measurement.
            For i = i_Startpunkt To Endpunkt
                Y0_Array(i - i_Startpunkt) = regresI(1) * X0_Array(i - i_Startpunkt) + regresI(0)
            Next

            Anzhal_Durchlaufe = Anzhal_Durchlaufe + 1
            ' Counting from 1 and stopping at >= Max means an upper bound of 9999 ends after the
            ' ninth pass, whose window starts at 1008.
            If Anzhal_Durchlaufe >= Max_Anzhal_durchlaeufe Then Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True


            ' The early stop compares the slope magnitude with 10000, so only a very steep fit
            ' ends the search before the pass limit.
            Fehler_Schwelle_Steigung_L1 = 10000
            If Math.Abs(regresI(1)) >= Math.Abs(Fehler_Schwelle_Steigung_L1) Then Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True


            ' Outputs are refreshed on every pass so that they always describe the latest fitted
            ' window when the loop ends.
            X_Daten_out = Nothing
            Y_Daten_out = Nothing
            X_Daten_out = X0_Array.Clone
            Y_Daten_out = Y0_Array.Clone

        Loop
        ' Endpunkt is handed back unchanged as the last input index.
        X_Daten_out = Nothing
        Y_Daten_out = Nothing
        X_Daten_out = X0_Array.Clone
        Y_Daten_out = Y0_Array.Clone
        Endpunkt = Endpunkt  ' hier auch die variable mit zurückgeben !

    End Sub

    ''' <summary>
    ''' Adds one curve node built from the given arrays. It is placed in main_node's parent
    ''' collection, so it becomes a sibling of main_node, and main_node must therefore not be a root
    ''' node.
    ''' </summary>
    Sub erstelle_Unterknoten_Induktivitaet(ByVal Knotenname As String, ByVal X_Daten_out As Array, ByVal Y_Daten_out As Array, ByVal main_node As My_Modelle_Node, ByVal Index As Integer)

        Dim Unterknoten_0_x As New My_Modelle_Node

        Unterknoten_0_x.Text = Knotenname
        Unterknoten_0_x.Name = "Unterknoten_0_x"

        Unterknoten_0_x.Tag = "orginal Daten"
        Unterknoten_0_x.Modelle_Fitting_Typ = "orginal Data" ' enthält die Fitting Daten die zu diesem Model gehören 
        Unterknoten_0_x.Modelle_x_data_Node = X_Daten_out
        Unterknoten_0_x.Modelle_y1_data_Node = Y_Daten_out
        ' The y range is fixed at -6..+6 instead of being taken from the data.
        Unterknoten_0_x.y1_min_data_Node = -6
        Unterknoten_0_x.y1_max_data_Node = +6
        Unterknoten_0_x.Modelle_Daten_Typ = "Induktivitaet_UnterKnoten"


        ' Overrides the value set a few lines above; this is the type the node keeps, and
        ' Modelle_Daten_Typ is likewise overridden before the node is added.
        Unterknoten_0_x.Modelle_Fitting_Typ = "Induktivitaet Strom von Zeit"
        ' Index is used directly on all three style tables without wrapping, so it must lie within
        ' each of them.
        Unterknoten_0_x.Modelle_data_Node_Strich_Farbe = Linien_Farben_Modelle(Index)
        Unterknoten_0_x.Modelle_data_Node_Strich_Dicke = Linien_Dicke_Modelle(Index)
        Unterknoten_0_x.Modelle_data_Node_Strich_Art = Linien_Art_Modelle(Index)


        Unterknoten_0_x.BackColor = Knoten_Selektiert_Back_Farbe
        Unterknoten_0_x.ForeColor = Knoten_Selektiert_Fore_Farbe


        Unterknoten_0_x.Modelle_Daten_Typ = "Inductor_UnterKnoten_Daten"
        ' The previously selected node is saved as the current inductance node before the
        ' selection is cleared.
        main_node.Parent.Nodes.Add(Unterknoten_0_x)

        ' nur aktiv  wenn der Selektierte Node gleich dem ersten unterknoten ist !
        aktueller_Node_Induktivitaet = TreeView_Modelle_parameter.SelectedNode
        ' unselect the selected node
        TreeView_Modelle_parameter.SelectedNode = Nothing


    End Sub

    ''' <summary>
    ''' Smooths Y by replacing each full 50-sample block with that block's mean; X is passed through
    ''' unchanged.
    ''' </summary>
    Sub Filter_Signal(ByVal X_Daten_in As Array, ByVal Y_Daten_in As Array, ByRef X_Daten_out As Array, ByRef Y_Daten_out As Array)

        ' Outputs start as copies of the inputs, so the callers' arrays are not modified and any
        ' samples left unaveraged keep their original values.
        X_Daten_out = X_Daten_in.Clone
        Y_Daten_out = Y_Daten_in.Clone

        ' Mittelwertsbildung :
        Dim j As Integer
        Dim i As Integer


        Dim number_mittelwert As Integer = 50


        Dim Summe As Double
        Dim Mittelwert As Double
        ' With 120 samples (upper bound 119), Endpunkt is 69 and j takes 0 and 50, averaging 0..49
        ' and 50..99 while 100..119 stay as read.
        Dim Endpunkt As Integer = UBound(X_Daten_in, 1) - number_mittelwert
        For j = 0 To Endpunkt Step number_mittelwert

            Summe = 0
            For i = 0 To number_mittelwert - 1
                Summe = Summe + Y_Daten_in(j + i)
            Next
            Mittelwert = Summe / number_mittelwert

            For i = 0 To number_mittelwert - 1
                Y_Daten_out(j + i) = Mittelwert
            Next
        Next


    End Sub
    ' such bereich an dem die steigung = 0 ist am Anfang
    Sub suche_ersten_Bereich_wo_die_Werte_Konstant(ByVal X_Daten_in As Array, ByVal Y_Daten_in As Array, ByRef X_Daten_out As Array, ByRef Y_Daten_out As Array, ByRef Endpunkt As Integer, ByVal dx_Normierung As Double, ByVal dy_Normierung As Double, ByRef Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht As Boolean, ByRef fkt_m As Double, ByRef fkt_b As Double)


        Dim Fehler_Schwelle_Steigung_L1_Max_Strom_Normier_Wert As Double = 1.0
        ' Slope limit for a flat start equals 1% of dy_Normierung/dx_Normierung; for example, dy =
        ' 10 and dx = 0.001 give 10/0.001/100 = 100.
        Dim Fehler_Schwelle_Steigung_L1 As Double = Fehler_Schwelle_Steigung_L1_Max_Strom_Normier_Wert * (dy_Normierung / dx_Normierung / 100)
        ' bis zu welche Steigungsaenderung wird der breich als Konstant angesehen.

        Dim Max_Anzhal_durchlaeufe As Integer = 10
        Dim Anzhal_Durchlaufe As Integer = 0

        Dim i_Startpunkt As Integer = 0

        ' The window grows forward from index 0, and Endpunkt returns the end index of the window
        ' that is output.
        Endpunkt = UBound(X_Daten_in)

        Dim Abtast_schritt_anzahl As Integer = 999
        ' As in the end search, an upper bound of 9999 allows 10 as the pass limit, and at least
        ' 1000 samples are needed because the first window already ends at index 999.
        Max_Anzhal_durchlaeufe = CInt(UBound(X_Daten_in) / Abtast_schritt_anzahl)

        Dim X0_Array(Endpunkt - i_Startpunkt) As Double
        Dim Y0_Array(Endpunkt - i_Startpunkt) As Double

        Anzhal_Durchlaufe = 1
        ' The loop only runs if the caller passes the flag as False; if it arrives True, the
        ' outputs are the zero-filled full-length arrays and fkt_m/fkt_b are untouched.
        Do Until Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True


            Dim regresI As New RegressionObject()
            regresI.Degree = 1


            ' Pass n fits indices 0..999*n, so the window grows by 999 samples each time.
            Endpunkt = Abtast_schritt_anzahl * Anzhal_Durchlaufe
            ReDim X0_Array(Endpunkt - i_Startpunkt)
            ReDim Y0_Array(Endpunkt - i_Startpunkt)
            For i = i_Startpunkt To Endpunkt
                X0_Array(i) = X_Daten_in(i)
                Y0_Array(i) = Y_Daten_in(i)
                regresI.XYAdd(X_Daten_in(i), Y_Daten_in(i))
            Next

            For i = i_Startpunkt To Endpunkt
                Y0_Array(i) = regresI(1) * X0_Array(i) + regresI(0)
            Next

            Anzhal_Durchlaufe = Anzhal_Durchlaufe + 1
            If Anzhal_Durchlaufe >= Max_Anzhal_durchlaeufe Then Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True
            ' Once the slope reaches the limit, the search stops and the last window that stayed
            ' below the limit is fitted again.
            If Math.Abs(regresI(1)) >= Fehler_Schwelle_Steigung_L1 Then
                Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True

                regresI = New RegressionObject()
                regresI.Degree = 1
                Endpunkt = UBound(X_Daten_in) - Abtast_schritt_anzahl * (Anzhal_Durchlaufe - 2)
                ' Anzhal_Durchlaufe has already been incremented, so Anzhal_Durchlaufe - 2 is the
                ' previous pass; if pass 3 (0..2997) crosses the limit, the refit covers 0..1998.
                ' A crossing on pass 1 leaves an end index of 0.
                Endpunkt = Abtast_schritt_anzahl * (Anzhal_Durchlaufe - 2)
                ReDim X0_Array(Endpunkt - i_Startpunkt)
                ReDim Y0_Array(Endpunkt - i_Startpunkt)
                For i = i_Startpunkt To Endpunkt
                    X0_Array(i) = X_Daten_in(i)
                    Y0_Array(i) = Y_Daten_in(i)
                    regresI.XYAdd(X_Daten_in(i), Y_Daten_in(i))
                Next

                For i = i_Startpunkt To Endpunkt
                    Y0_Array(i) = regresI(1) * X0_Array(i) + regresI(0)
                Next


                ' Slope and intercept are only written when the limit was crossed; a stop caused
                ' by the pass count leaves the caller's values.
                fkt_m = regresI(1)
                fkt_b = regresI(0)

            End If

        Loop

        X_Daten_out = Nothing
        Y_Daten_out = Nothing
        X_Daten_out = X0_Array.Clone
        Y_Daten_out = Y0_Array.Clone
        Endpunkt = Endpunkt  ' hier auch die variable mit zurückgeben !

    End Sub
    ''' <summary>
    ''' Grows a window from Startpunkt in 999-sample steps and stops once the fitted slope begins to
    ''' change in the direction chosen by Bereich. It returns the window's x values with the fitted
    ''' line, and the coefficients of the window before.
    ''' </summary>
    Sub suche_zweiten_Bereich_erste_Steigung(ByVal X_Daten_in As Array, ByVal Y_Daten_in As Array, ByRef X_Daten_out As Array, ByRef Y_Daten_out As Array, ByVal Startpunkt As Integer, ByRef Endpunkt As Integer, ByVal Fehler_Schwelle_Steigung_L1 As Double, ByRef Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht As Boolean, ByVal Bereich As Integer, ByRef fkt_m As Double, ByRef fkt_b As Double)


        Dim Max_Anzhal_durchlaeufe As Integer = 10
        Dim Anzhal_Durchlaufe As Integer = 0

        Dim i_Startpunkt As Integer = Startpunkt

        Endpunkt = UBound(X_Daten_in)

        Dim Abtast_schritt_anzahl As Integer = 999
        ' The pass limit counts only the samples after Startpunkt; the loop also stops when it
        ' reaches this count exactly.
        Max_Anzhal_durchlaeufe = CInt((UBound(X_Daten_in) - Startpunkt) / Abtast_schritt_anzahl)

        Dim X0_Array(Endpunkt - i_Startpunkt) As Double
        Dim Y0_Array(Endpunkt - i_Startpunkt) As Double

        ' The starting value -1 never ends the search, because both slope-change tests also
        ' require at least two passes.
        Dim Steigung_Alt As Double = -1.0
        Do Until Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True

            Dim regresI As New RegressionObject()
            regresI.Degree = 1

            ' Stops before a window would reach the last index; the outputs then hold the previous
            ' window, or zero-filled arrays if this happens on the first pass.
            If (i_Startpunkt + Abtast_schritt_anzahl * (Anzhal_Durchlaufe + 1)) >= UBound(X_Daten_in) Then Exit Do

            ' Anzhal_Durchlaufe starts at 0, so pass n covers Startpunkt..Startpunkt+999*n, which
            ' means the first window already spans 1000 samples.
            Endpunkt = i_Startpunkt + Abtast_schritt_anzahl * (Anzhal_Durchlaufe + 1)

            ReDim X0_Array(Endpunkt - i_Startpunkt)
            ReDim Y0_Array(Endpunkt - i_Startpunkt)
            For i = i_Startpunkt To Endpunkt
                X0_Array(i - i_Startpunkt) = X_Daten_in(i)
                Y0_Array(i - i_Startpunkt) = Y_Daten_in(i)
                regresI.XYAdd(X_Daten_in(i), Y_Daten_in(i))
            Next

            For i = i_Startpunkt To Endpunkt
                Y0_Array(i - i_Startpunkt) = regresI(1) * X0_Array(i - i_Startpunkt) + regresI(0)
            Next

            Anzhal_Durchlaufe = Anzhal_Durchlaufe + 1
            If Anzhal_Durchlaufe = Max_Anzhal_durchlaeufe Then Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True

            If Bereich = 1 Then
                ' Relative slope change in percent against the previous window; slopes 5, 4, 4.5
                ' give -25 (continue) and then about +11.1, which is greater than 0 and stops the
                ' search in range 1.
                Dim Fehlersteigungsunterschied As Double = ((regresI(1) - Steigung_Alt) / regresI(1)) * 100
                Steigung_Alt = regresI(1)
                If Fehlersteigungsunterschied > 0.0 And Anzhal_Durchlaufe >= 2 Then
                    Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True
                    Exit Do
                End If

            End If
            ' Range 2 stops on the opposite sign of the relative change, so in the example above
            ' -25 would end the search at the second pass.
            If Bereich = 2 Then
                Dim Fehlersteigungsunterschied As Double = ((regresI(1) - Steigung_Alt) / regresI(1)) * 100
                Steigung_Alt = regresI(1)
                If Fehlersteigungsunterschied < 0.0 And Anzhal_Durchlaufe >= 2 Then
                    Fehler_Schwelle_Steigung_L1_wurde_Wert_Erreicht = True
                    Exit Do
                End If
            End If
            ' The coefficients are updated only after a pass survives both checks, so when the
            ' loop exits on a slope change they belong to the previous window, while the output
            ' arrays hold the current one.
            fkt_m = regresI(1)
            fkt_b = regresI(0)


        Loop
        X_Daten_out = Nothing
        Y_Daten_out = Nothing
        X_Daten_out = X0_Array.Clone
        Y_Daten_out = Y0_Array.Clone
        Endpunkt = Endpunkt  ' hier auch die variable mit zurückgeben !

    End Sub



#End Region

#Region "Induktivitaet Programmablauf Funktionen"

    ''' <summary>
    ''' Lets the user pick one or more time-signal files and turns each readable one into an
    ''' inductance node, choosing the row start and bounds from the detected format.
    ''' </summary>
    Sub open_Strom_über_Zeit()
        Dim Datei_Name As String
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "time files|*.out;*.tdd;*.txt;*.csv|out files (*.out)|*.out|tdd files (*.tdd*)|*.tdd*|text files (*.txt*)|*.txt*|Tektronixs csv files (*.csv*)|*.csv*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Datei_Name = OpenFileDialog1.FileName
            If Datei_Name <> "" Then

                Dim i As Integer
                ' Iterates over every selected file; the name check above only ensures that at
                ' least one file was chosen.
                For i = 0 To OpenFileDialog1.FileNames.Length - 1

                    Me.Cursor = Cursors.WaitCursor
                    ' A file that cannot be read produces a status line and is skipped, and the
                    ' remaining files are still processed.
                    Dim Data As Array = oeffne_zeit_signal(OpenFileDialog1.FileNames(i))
                    Me.Cursor = Cursors.Default
                    If Data Is Nothing Then
                        Modelle__TextBox_Status.AppendText(" daten konnten nicht gelesen werden ! Datei in Benutzung !" & OpenFileDialog1.FileNames(i))
                        Continue For
                    End If



                    ' Ermittle Anzahl Datenpunkte und Daten Spalten Position 
                    Dim Info_String As Object = Split(ermittle_txt_Zeit_file_format(Data), ",")
                    ' Fields of the comma-separated format info as used here: 0 is the format
                    ' name, 1 the last data row, 2 the time column, 3 the row end for plain text
                    ' data, and 4 the LTSpice step marker.
                    Dim i_Startpunkt As Integer = 0
                    Dim i_Endpunkt As Integer = CInt(Info_String(1))

                    Dim k_Endpunkt As Integer = UBound(Data, 1)
                    Dim Spaltennummer_zeit As Integer = CInt(Info_String(2))


                    ' Seeds for the x/y extremes; they are passed by reference to the array
                    ' builder and then on to the node.
                    Dim this_x0_max As Decimal = 0.000000000000000000001
                    Dim this_x0_min As Decimal = 0.1E+22
                    Dim this_y1_max As Decimal = 0.000000000000000000001
                    Dim this_y1_min As Decimal = 0.1E+22

                    Dim x0_data_arr As Decimal()
                    Dim y1_data_arr As Decimal()

                    Dim x0_Spalte As Integer = 1

                    ' A True result aborts the whole method, so files after this one are not
                    ' loaded either.
                    If kann_Array_erzeugt_werden(k_Endpunkt, i_Endpunkt) = True Then
                        Modelle__TextBox_Status.AppendText(" daten konnten nicht gelesen werden ! speicher voll !" & OpenFileDialog1.FileNames(i))
                        Exit Sub
                    End If

                    ' Dispatches on the lower-case extension; .out files are accepted by the
                    ' dialog but produce no node.
                    Select Case System.IO.Path.GetExtension(OpenFileDialog1.FileNames(i)).ToLower
                        Case ".out"

                        Case ".tdd"

                            i_Startpunkt = 0
                            i_Endpunkt = CInt(Info_String(1))
                            k_Endpunkt = UBound(Data, 1)
                            Spaltennummer_zeit = CInt(Info_String(2))
                            erstelle_Zeit_Arrays_für_TreeNode(i_Startpunkt, Data, i_Endpunkt, k_Endpunkt, Spaltennummer_zeit, x0_data_arr, y1_data_arr, this_y1_min, this_y1_max, x0_Spalte, this_x0_min, this_x0_max)

                            erzeuge_einen_Knoten_Induktivitaet(OpenFileDialog1.FileNames(i), x0_data_arr, y1_data_arr, this_y1_min, this_y1_max)

                        Case ".csv"
                            ' DPO scope exports are recognised by a substring of the format name,
                            ' whereas the other formats need an exact name match.
                            If InStr(Info_String(0), "DPO") <> 0 Then


                                i_Startpunkt = 0
                                i_Endpunkt = CInt(Info_String(1))
                                k_Endpunkt = UBound(Data, 1)
                                Spaltennummer_zeit = CInt(Info_String(2))
                                erstelle_Zeit_Arrays_für_TreeNode(i_Startpunkt, Data, i_Endpunkt, k_Endpunkt, Spaltennummer_zeit, x0_data_arr, y1_data_arr, this_y1_min, this_y1_max, x0_Spalte, this_x0_min, this_x0_max)

                                erzeuge_einen_Knoten_Induktivitaet(OpenFileDialog1.FileNames(i), x0_data_arr, y1_data_arr, this_y1_min, this_y1_max)
                            End If
                            If Info_String(0) = "Tektronix Scope" Then


                                ' Tektronix scope exports start at row 1 instead of 0.
                                i_Startpunkt = 1
                                i_Endpunkt = CInt(Info_String(1))
                                k_Endpunkt = UBound(Data, 1)
                                Spaltennummer_zeit = CInt(Info_String(2))
                                erstelle_Zeit_Arrays_für_TreeNode(i_Startpunkt, Data, i_Endpunkt, k_Endpunkt, Spaltennummer_zeit, x0_data_arr, y1_data_arr, this_y1_min, this_y1_max, x0_Spalte, this_x0_min, this_x0_max)

                                erzeuge_einen_Knoten_Induktivitaet(OpenFileDialog1.FileNames(i), x0_data_arr, y1_data_arr, this_y1_min, this_y1_max)
                            End If
                            If Info_String(0) = "LeCroy" Then
                                i_Startpunkt = 0
                                i_Endpunkt = CInt(Info_String(1))
                                k_Endpunkt = UBound(Data, 1)
                                Spaltennummer_zeit = CInt(Info_String(2))
                                erstelle_Zeit_Arrays_für_TreeNode(i_Startpunkt, Data, i_Endpunkt, k_Endpunkt, Spaltennummer_zeit, x0_data_arr, y1_data_arr, this_y1_min, this_y1_max, x0_Spalte, this_x0_min, this_x0_max)

                                erzeuge_einen_Knoten_Induktivitaet(OpenFileDialog1.FileNames(i), x0_data_arr, y1_data_arr, this_y1_min, this_y1_max)

                            End If
                        Case ".txt"
                            ' Only LTSpice text without parameter steps is loaded; stepped LTSpice
                            ' files create no node.
                            If (Info_String(0) = "LTSpice" And Info_String(4) = "no_param_Step") Then
                                i_Startpunkt = 0
                                i_Endpunkt = CInt(Info_String(1))
                                k_Endpunkt = UBound(Data, 1)
                                Spaltennummer_zeit = CInt(Info_String(2))
                                erstelle_Zeit_Arrays_für_TreeNode(i_Startpunkt, Data, i_Endpunkt, k_Endpunkt, Spaltennummer_zeit, x0_data_arr, y1_data_arr, this_y1_min, this_y1_max, x0_Spalte, this_x0_min, this_x0_max)

                                erzeuge_einen_Knoten_Induktivitaet(OpenFileDialog1.FileNames(i), x0_data_arr, y1_data_arr, this_y1_min, this_y1_max)

                            End If

                            If Info_String(0) = "nurData_txt" Then

                                i_Startpunkt = 0
                                i_Endpunkt = CInt(Info_String(1))
                                ' Plain text data takes its row end from field 3 instead of the
                                ' upper bound of the read array.
                                k_Endpunkt = CInt(Info_String(3))
                                Spaltennummer_zeit = CInt(Info_String(2))
                                erstelle_Zeit_Arrays_für_TreeNode(i_Startpunkt, Data, i_Endpunkt, k_Endpunkt, Spaltennummer_zeit, x0_data_arr, y1_data_arr, this_y1_min, this_y1_max, x0_Spalte, this_x0_min, this_x0_max)

                                erzeuge_einen_Knoten_Induktivitaet(OpenFileDialog1.FileNames(i), x0_data_arr, y1_data_arr, this_y1_min, this_y1_max)

                            End If
                    End Select
                Next

            End If ' filename leer
        End If 'dialogbox ok
    End Sub

    ''' <summary>
    ''' Adds a file node under the second root node, with one child holding the raw curve. It
    ''' selects that child as the current inductance node, then rescales and redraws.
    ''' </summary>
    Sub erzeuge_einen_Knoten_Induktivitaet(ByVal File_Pfad_Name As String, ByRef Zeit_Daten_X_werte() As Decimal, ByRef Zeit_Daten_Y_werte() As Decimal, ByRef ymin As Decimal, ByRef ymax As Decimal)

        ' erzeuge einen Elternknoten

        ' deselect old ToolTreeViews
        For Each K0_Node In TreeView_Modelle_parameter.Nodes
            ' Clears selection highlighting in every root subtree before the new node is shown
            ' highlighted.
            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(K0_Node)
            K0_Node.BackColor = Color.White
            K0_Node.ForeColor = Color.Black
        Next
        TreeView_Modelle_parameter.SelectedNode = Nothing
        ' anzahl der Knoten Suchen

        Dim i As Integer = 0

        ' Counts all descendants of every file node under root node 1; this count chooses the line
        ' style of the new curve, so each file that already has one data child moves the style
        ' index on by one.
        For Each MycommentNode In TreeView_Modelle_parameter.Nodes(1).Nodes

            i = i + MycommentNode.GetNodeCount(True)

        Next

        ' erstellt primaeren knoten für Zeit Strom
        Dim Parent_Node As New My_Modelle_Node ' erstellen ein symbol vom Typ Parent_node
        Parent_Node.Text = System.IO.Path.GetFileNameWithoutExtension(File_Pfad_Name)
        Parent_Node.Name = "Unterknoten_0"
        Parent_Node.Modelle_Daten_Name = File_Pfad_Name
        Parent_Node.Tag = "Knoten für " & File_Pfad_Name & " Daten"
        Parent_Node.Modelle_Daten_Typ = "Induktivitaet_UnterKnoten"

        Parent_Node.Modelle_Fitting_Typ = "Induktivitaet Strom von Zeit"
        ' Root node 1 must already exist, because the file node is always added there.
        TreeView_Modelle_parameter.Nodes(1).Nodes.Add(Parent_Node)

        ' unselect the selected node
        TreeView_Modelle_parameter.SelectedNode = Nothing


        ' zeichnen die Unterknoten 
        Dim j As Integer = i

        Dim Unterknoten_0_x As New My_Modelle_Node

        Unterknoten_0_x.Text = "orginal Daten"
        Unterknoten_0_x.Name = "Unterknoten_0_x"
        Unterknoten_0_x.Tag = File_Pfad_Name
        Unterknoten_0_x.Modelle_Fitting_Typ = "orginal Data" ' enthält die Fitting Daten die zu diesem Model gehören 
        Unterknoten_0_x.Modelle_x_data_Node = Zeit_Daten_X_werte
        Unterknoten_0_x.Modelle_y1_data_Node = Zeit_Daten_Y_werte
        Unterknoten_0_x.y1_min_data_Node = ymin
        Unterknoten_0_x.y1_max_data_Node = ymax
        Unterknoten_0_x.Modelle_Daten_Typ = "Induktivitaet_UnterKnoten"


        Unterknoten_0_x.Modelle_Fitting_Typ = "Induktivitaet Strom von Zeit"
        ' The index wraps to 0 based only on the colour table's bound, so the thickness and
        ' line-type tables need at least as many entries.
        If j > UBound(Linien_Farben_Modelle) Then j = 0
        Unterknoten_0_x.Modelle_data_Node_Strich_Farbe = Linien_Farben_Modelle(j)
        Unterknoten_0_x.Modelle_data_Node_Strich_Dicke = Linien_Dicke_Modelle(j)
        Unterknoten_0_x.Modelle_data_Node_Strich_Art = Linien_Art_Modelle(j)

        Unterknoten_0_x.BackColor = Knoten_Selektiert_Back_Farbe
        Unterknoten_0_x.ForeColor = Knoten_Selektiert_Fore_Farbe


        Unterknoten_0_x.Modelle_Daten_Typ = "Inductor_UnterKnoten_Daten"
        ' The last child of root node 1 is the file node that was just added, so the data child
        ' goes under it.
        TreeView_Modelle_parameter.Nodes(1).Nodes(TreeView_Modelle_parameter.Nodes(1).Nodes.Count - 1).Nodes.Add(Unterknoten_0_x)
        TreeView_Modelle_parameter.Nodes(1).Nodes(TreeView_Modelle_parameter.Nodes(1).Nodes.Count - 1).Expand()
        TreeView_Modelle_parameter.Nodes(TreeView_Modelle_parameter.Nodes.Count - 1).Expand()
        TreeView_Modelle_parameter.Nodes(1).Expand()

        ' unselect the selected node
        TreeView_Modelle_parameter.SelectedNode = Nothing
        ' The new child becomes the current inductance node and single-curve drawing is chosen
        ' before the autoscale and display calls run.
        aktueller_Node_Induktivitaet = Unterknoten_0_x
        zeichne_alle_Unterknoten_bei_einer_Induktivitaet = False

        Induktivitaet_Strom_von_Zeit_Autoscale("xy")

        Darstellung_der_Induktivitaetendaten_Register()

    End Sub


    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_Strom_max_TextBox9_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_Strom_min_TextBox10_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_time_max_TextBox4_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub Modelle_Induktivitaet_Strom_von_Zeit_time_min_TextBox5_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub

#End Region

End Class
