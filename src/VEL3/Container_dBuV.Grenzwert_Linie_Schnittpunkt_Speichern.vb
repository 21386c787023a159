' Treats limit lines as straight segments on a logarithmic frequency axis and provides the
' geometry for them: the slope per decade, the level at a given frequency, and the crossing point
' of two segments. The lookup functions apply berechne_Amplitude to every segment whose frequency
' range covers a frequency and then pick a value from the sorted results. The menu handlers work
' on nodes under the third root node of TreeView_dBuV and treat a node as selected when its
' BackColor equals Knoten_Selektiert_Back_Farbe_dBuV. Each node stores its segments as consecutive
' point pairs in x_data_Node and y1_data_Node: an even index holds a segment's start point and the
' next odd index holds its end point.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Math
Imports System.Windows.Forms.VisualStyles

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    '############### - dBuV Array Funktionen
    '############## für "Nodes" in der Baumstruktur
    ''' <summary>
    ''' Slope in dB per decade of frequency, so both X values must be positive. For example, 60 at
    ''' 1e6 Hz to 40 at 1e7 Hz gives (40-60)/(7-6) = -20.
    ''' </summary>
    Public Function berechne_Steigung(X1_Linie1 As Double, X2_Linie1 As Double, Y1_Linie1 As Double, Y2_Linie1 As Double) As Double
        Dim Steigung_Linie1 As Double = 0
        '########################
        Try
           ' Double division does not throw, so equal X values give infinity or NaN rather than
           ' reaching the Catch branch.
           Steigung_Linie1 = (Y2_Linie1 - Y1_Linie1) / (Log10(X2_Linie1) - Log10(X1_Linie1))
        Catch ex As Exception
           Steigung_Linie1 = 0
       End Try

        Return Steigung_Linie1
    End Function
    ''' <summary>
    ''' Models each line as y = m*log10(x) + b and solves for the crossing in log space. For
    ''' example, 60 dB at 1e6 Hz to 40 dB at 1e7 Hz gives m1 = -20 and b1 = 180, and a flat 50 dB
    ''' line gives m2 = 0 and b2 = 50. The crossing is then u = (50-180)/(-20) = 6.5 and y = 50, so
    ''' x = 10^6.5, about 3.16e6 Hz. Returns True only when that frequency lies inside both
    ''' segments' ranges; otherwise both outputs are set to 0.
    ''' </summary>
    Public Function Schnittpunkt(X1_Linie1 As Double, X2_Linie1 As Double, Y1_Linie1 As Double, Y2_Linie1 As Double, _
                                 X1_Linie2 As Double, X2_Linie2 As Double, Y1_Linie2 As Double, Y2_Linie2 As Double, _
                                 ByRef schnittpunkt_x As Double, ByRef schnittpunkt_y As Double) As Boolean
        Dim Steigung_Linie1 As Double
        Dim Steigung_Linie2 As Double
        Dim y_Achsen_Schnittpunkt_Linie1 As Double
        Dim y_Achsen_Schnittpunkt_Linie2 As Double
        '##########################################################################
        Try
            Steigung_Linie1 = (Y2_Linie1 - Y1_Linie1) / (Log10(X2_Linie1) - Log10(X1_Linie1))
        Catch ex As Exception
            Steigung_Linie1 = 0
        End Try

        Try
            Steigung_Linie2 = (Y2_Linie2 - Y1_Linie2) / (Log10(X2_Linie2) - Log10(X1_Linie2))
        Catch ex As Exception
            Steigung_Linie2 = 0
        End Try

        Try
            ' The intercept is the level at log10(x) = 0, that is, at 1 Hz.
            y_Achsen_Schnittpunkt_Linie1 = Y1_Linie1 - (Steigung_Linie1 * Log10(X1_Linie1))
        Catch ex As Exception
            y_Achsen_Schnittpunkt_Linie1 = 0
        End Try

        Try
            y_Achsen_Schnittpunkt_Linie2 = Y1_Linie2 - (Steigung_Linie2 * Log10(X1_Linie2))
        Catch ex As Exception
            y_Achsen_Schnittpunkt_Linie2 = 0
        End Try

        '################################### Log Kalkulation
        Try
            'Log.Kalkulation  % formel
            schnittpunkt_x = (y_Achsen_Schnittpunkt_Linie2 - y_Achsen_Schnittpunkt_Linie1) / (Steigung_Linie1 - Steigung_Linie2)
            ' schnittpunkt_x still holds the log-space value u at this point, so y has to be
            ' computed before the next line converts u back to a frequency.
            schnittpunkt_y = (Steigung_Linie1 * schnittpunkt_x) + y_Achsen_Schnittpunkt_Linie1

            '###################### normal Kalkulation - funktion umwandeln
            schnittpunkt_x = (y_Achsen_Schnittpunkt_Linie2 - y_Achsen_Schnittpunkt_Linie1) / (Steigung_Linie1 - Steigung_Linie2)
            ' Parallel lines make the division above give infinity or NaN, and both of those fail
            ' the range checks below, so the function returns False.
            schnittpunkt_x = 10 ^ schnittpunkt_x

            ' The bounds are inclusive and assume X1 <= X2 for each segment; a segment stored from
            ' high to low frequency never matches.
            If schnittpunkt_x >= X1_Linie1 And schnittpunkt_x <= X2_Linie1 And _
               schnittpunkt_x >= X1_Linie2 And schnittpunkt_x <= X2_Linie2 Then
                Return True
            Else
                Schnittpunkt = False
                schnittpunkt_x = 0
                schnittpunkt_y = 0
            End If
        Catch ex As Exception
            Schnittpunkt = False
            schnittpunkt_x = 0
            schnittpunkt_y = 0
        End Try
    End Function
    ''' <summary>
    ''' Collects the level of every segment covering aktuelle_Frequenz, sorts the levels in
    ''' ascending order and returns the one at position Order. With a single match the result is
    ''' index 0 whatever Order is, and with no match it is 0. Order must be less than the number of
    ''' matches.
    ''' </summary>
    Public Function suche_kleinsten_Y_Wert_aus_allen_Limits(aktuelle_Frequenz As Double, X1_limit() As Double, X2_limit() As Double, Y1_limit() As Double, Y2_limit() As Double, Order As Integer) As Double
        Dim Kleinster_Y_Wert As Double = 1_000_000_000_000_000
        Dim Y_aktuell_Wert As Double
        Dim Y_Alle_Werte(0) As Double
        '########################
        For i = 0 To UBound(X1_limit)
            If aktuelle_Frequenz >= X1_limit(i) And aktuelle_Frequenz <= X2_limit(i) Then
                Y_Alle_Werte(UBound(Y_Alle_Werte)) = berechne_Amplitude(X1_limit(i), X2_limit(i), Y1_limit(i), Y2_limit(i), aktuelle_Frequenz)
                ' Each write is followed by a growth step, so the array always ends with one
                ' unused slot, and the ReDim after the loop removes it.
                ReDim Preserve Y_Alle_Werte(UBound(Y_Alle_Werte) + 1)
            End If
        Next
        ' With no match the array shrinks from one element to zero elements, which selects the
        ' branch that returns 0.
        ReDim Preserve Y_Alle_Werte(UBound(Y_Alle_Werte) - 1)
        Array.Sort(Y_Alle_Werte)
        '############### Ausgabe
        If Y_Alle_Werte.Length = 0 Then
            Kleinster_Y_Wert = 0
        ElseIf Y_Alle_Werte.Length = 1 Then
            Kleinster_Y_Wert = Y_Alle_Werte(0)
        Else
            Kleinster_Y_Wert = Y_Alle_Werte(Order)
        End If


        Return Kleinster_Y_Wert
    End Function
    ''' <summary>
    ''' Uses the same collection as the function above. After sorting, it returns the smallest level
    ''' if that is below aktueller_Y_Wert, and otherwise the first level strictly above it. With
    ''' levels {40, 50, 60} and a current value of 45, 40 is returned; with a current value of 30,
    ''' 40 is also returned.
    ''' </summary>
    Public Function suche_Y_Wert_aus_allen_Limits(aktuelle_Frequenz As Double, aktueller_Y_Wert As Double, X1_limit() As Double, X2_limit() As Double, Y1_limit() As Double, Y2_limit() As Double) As Double
        ' This value is returned when no collected level is strictly greater than aktueller_Y_Wert
        ' and the smallest is not below it, for example when all levels equal the current value.
        Dim ausgabe_Y_Wert As Double = 1_000_000_000_000_000
        Dim Y_aktuell_Wert As Double
        Dim Y_Alle_Werte(0) As Double
        '########################
        For i = 0 To UBound(X1_limit)
            If aktuelle_Frequenz >= X1_limit(i) And aktuelle_Frequenz <= X2_limit(i) Then
                Y_Alle_Werte(UBound(Y_Alle_Werte)) = berechne_Amplitude(X1_limit(i), X2_limit(i), Y1_limit(i), Y2_limit(i), aktuelle_Frequenz)
                ReDim Preserve Y_Alle_Werte(UBound(Y_Alle_Werte) + 1)
            End If
        Next
        If Y_Alle_Werte.Length >= 1 Then
            ReDim Preserve Y_Alle_Werte(UBound(Y_Alle_Werte) - 1)
        End If
        Array.Sort(Y_Alle_Werte)
        '############### Ausgabe
        If Y_Alle_Werte.Length = 0 Then
            ausgabe_Y_Wert = 0
        ElseIf Y_Alle_Werte(0) < aktueller_Y_Wert Then
            ausgabe_Y_Wert = Y_Alle_Werte(0)
        Else
            ' The levels are sorted ascending, so the first level that exceeds aktueller_Y_Wert is
            ' the nearest one above it.
            For i = 0 To UBound(Y_Alle_Werte)
                If Y_Alle_Werte(i) > aktueller_Y_Wert Then
                    ausgabe_Y_Wert = Y_Alle_Werte(i)
                    Exit For
                End If
            Next
        End If

        Return ausgabe_Y_Wert
    End Function
    ''' <summary>
    ''' Evaluates the line through (x1,y1) and (x2,y2) on the log axis at f_punkt. For the segment
    ''' from 60 dB at 1e6 Hz to 40 dB at 1e7 Hz, f_punkt = 10^6.5 gives -20*6.5 + 180 = 50. f_punkt
    ''' may lie outside [x1, x2], in which case the line is extended.
    ''' </summary>
    Public Function berechne_Amplitude(x1 As Double, x2 As Double, y1 As Double, y2 As Double, f_punkt As Double) As Double
        Dim Ausgabe As Double
        Dim Steigung As Double = berechne_Steigung(x1, x2, y1, y2)
        Dim y_Achsendurchgang As Double = y1 - (Steigung * Log10(x1))
        Ausgabe = Steigung * Log10(f_punkt) + y_Achsendurchgang

        Return Ausgabe
    End Function
    ''' <summary>
    ''' Grows the array by one element and shifts the later elements up. Inserting 9 at position 1
    ''' into {1,2,3} gives {1,9,2,3}. A position beyond the new upper bound still grows the array
    ''' but writes no value.
    ''' </summary>
    Public Sub ArrayInsert(ByRef sArray() As Double, ByVal nInsPos As Long, ByVal sValue As Double)
        Dim lUbound As Integer
        Dim lPos As Long
        ' get upper bound
        lUbound = UBound(sArray)
        ' increase array by 1
        lUbound = lUbound + 1
        ReDim Preserve sArray(lUbound)
        If nInsPos < lUbound Then
            ' move array values in case we are not inserting
            ' at the end of the array
            For lPos = lUbound To nInsPos + 1 Step -1
                sArray(lPos) = sArray(lPos - 1)
            Next
            ' insert the new value
            sArray(nInsPos) = sValue
        ElseIf nInsPos = lUbound Then
            ' insert the value at the end of the array
            sArray(lUbound) = sValue
        End If
    End Sub
    ' prüft, ob der X_Wert schon Vorhanden ist
    ' is 1-Teil - ergebnis
    Public Function ist_X_wert_schon_Vorhanden(ByVal x1 As Double, ByVal Limit_Daten(,) As Double) As Boolean
        ' Compares with exact Double equality, so values that differ only by rounding count as
        ' different.
        Dim Ausgabe As Boolean = False
        '###############################################################
        For i = 0 To UBound(Limit_Daten, 2)
            ' Row 1 of the first dimension is searched, across all columns of the second
            ' dimension.
            If x1 = Limit_Daten(1, i) Then
                Ausgabe = True
                Exit For
            End If
        Next
        Return Ausgabe
    End Function
    ''' <summary>
    ''' Transposes the array: a 2 x 5 array becomes 5 x 2. The caller's variable is replaced by the
    ''' new array because the parameter is ByRef.
    ''' </summary>
    Public Sub Array_Tausche_X_Y(ByRef Data(,) As Double)
        Dim x2_data(,) As Double
        ReDim x2_data(UBound(Data, 2), UBound(Data, 1))
        For i = 0 To UBound(Data, 1)
            For t = 0 To UBound(Data, 2)
                x2_data(t, i) = Data(i, t)
            Next
        Next
        Data = x2_data
    End Sub
    ''' <summary>
    ''' Both bounds are exclusive, so a frequency exactly at X1 or X2 returns False, unlike the
    ''' inclusive checks in the lookup functions.
    ''' </summary>
    Public Function X_Wert_in_Limit_Line(ByVal X_Such As Double, ByVal X1 As Double, ByVal X2 As Double) As Boolean
        Dim Ausgabe_Wert As Boolean = False
        If X_Such > X1 And X_Such < X2 Then
            Ausgabe_Wert = True
        Else
            Ausgabe_Wert = False
        End If

        Return Ausgabe_Wert
    End Function
    ''' <summary>
    ''' Sorts the rows from lngStart to lngEnd of a two-dimensional array in ascending order of
    ''' column index - 1, so index counts from 1. All columns of two rows are swapped together,
    ''' which keeps each row's values together. vSort and the bounds are late-bound Objects.
    ''' </summary>
    Public Sub QuickSortMultiDim(vSort As Object, index As Integer, lngStart As Object, lngEnd As Object)
        Dim lngLo As Long, lngHi As Long, lngD As Long
        Dim lngTemp As Object, X As Object, lngCol As Long
        Dim lngColStart As Long, lngColEnd As Long
        ' Initialise our range
        lngLo = lngStart
        lngHi = lngEnd
        ' Get the index of the main quicksort object
        X = vSort((lngStart + lngEnd) / 2, index - 1)
        ' What is this? It's a Do...Loop construct
        ' with some pointers.
        Do
            ' We want to find an item in the main array
            ' that can be sorted based on our 'X' value
            ' before the same item as denoted by the
            ' moving 'lngHi' pointer.
            Do While vSort(lngLo, index - 1) < X
                lngLo = lngLo + 1
            Loop
            ' Likewise, we want to find a value that can
            ' be sorted after that denoted by the 'lngLo'
            ' pointer, using 'X' as our comparison value.
            Do While vSort(lngHi, index - 1) > X
                lngHi = lngHi - 1
            Loop
            ' We want to swap 'lngLo' and 'lngHi'...
            If lngLo <= lngHi Then
                ' Go through the columns (or the rows in
                ' the main array) and..
                For lngCol = LBound(vSort, 2) To UBound(vSort, 2)
                    ' ...rearrange the column(s) according
                    ' to the sort of the main array. This
                    ' is the tricky bit to comprehend...
                    lngTemp = vSort(lngLo, lngCol)
                    ' Every column in the row is swapped, not only the key column.
                    vSort(lngLo, lngCol) = vSort(lngHi, lngCol)
                    vSort(lngHi, lngCol) = lngTemp
                Next lngCol
                lngLo = lngLo + 1
                lngHi = lngHi - 1
            End If
        Loop While lngLo <= lngHi
        ' OK - swap time's over. Now we recurse, sorting the
        ' arrays we haven't yet sorted and were we have an
        ' array to sort. First let's do the high range
        If lngStart < lngHi Then QuickSortMultiDim(vSort, index, lngStart, lngHi)
        ' and the low range...
        If lngLo < lngEnd Then QuickSortMultiDim(vSort, index, lngLo, lngEnd)
    End Sub
    '##########################################
    '############ Untermenu von edit MeccTree
    Private Sub speicher_Grenzwert_linie_ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles speicher_Grenzwert_linie_ToolStripMenuItem6.Click
        ' The array has a single slot, and Exit For keeps only the first selected node.
        Dim ausgewählte_Knoten() As My_dBuV_Node = {Nothing}
        For Each kn As My_dBuV_Node In TreeView_dBuV.Nodes.Item(2).Nodes
            If kn.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                ausgewählte_Knoten(UBound(ausgewählte_Knoten)) = kn
                Exit For
            End If
        Next
        If Not ausgewählte_Knoten(0) Is Nothing Then
            ' Spaces become underscores in the name suggested in the save dialog.
            Dim Filename_to_safe As String = Replace(ausgewählte_Knoten(0).Text, " ", "_")
            dBuV_SaveFileDialog.FileName = Filename_to_safe
            dBuV_SaveFileDialog.Filter = "limit files (*.lim)|*.lim"

            If dBuV_SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not dBuV_SaveFileDialog.FileName = "" Then
                    ' This flag value makes the save routine rename the node after the file it was
                    ' saved to.
                    save_Limit_Line_einfach_new(dBuV_SaveFileDialog.FileName, ausgewählte_Knoten(0), "manuel_Speichern_aendere_KnotenName")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes a text file with three header lines, then one block per segment, then a closing
    ''' "#end" line. Each block has a start point line and an end point line, both written as x TAB
    ''' y, and a "-" line. FileMode.Create overwrites any existing file. x_data_Node needs an even
    ''' number of elements, because each step reads i and i + 1.
    ''' </summary>
    Public Sub save_Limit_Line_einfach_new(spath As String, Knoten As My_dBuV_Node, Optional Namen_des_Knoten_aendern As String = "")
        Dim fs As FileStream = New FileStream(spath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw As StreamWriter = New StreamWriter(fs)
        Try
        Dim i As Integer = 0
        Dim Filename As String = nur_FileName_ohne_Extension(spath)
        Filename = Modul_Datei_Operation.CleanFilename(Filename, "")

        '###################### Progress bar anzeigen
        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True
        '###########################################
        Label1_dBuV.Text = "save : " & spath
        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(Knoten.x_data_Node)

        '##################### Start schreiben.............
        If IsNothing(Knoten.Datei_roh_Daten) Then
            ' Nodes without stored raw file lines get a generated header; otherwise the first
            ' three stored lines are written back unchanged.
            sw.WriteLine("Limit Line for VEL3")
            sw.WriteLine("save date: " & Date.Now)
            sw.WriteLine("comment....")

        Else
            sw.WriteLine(Knoten.Datei_roh_Daten(0))
            sw.WriteLine(Knoten.Datei_roh_Daten(1))
            sw.WriteLine(Knoten.Datei_roh_Daten(2))
        End If

        ' The & operator formats each Double with the current culture, so the decimal separator in
        ' the file follows the system settings.
        For i = 0 To UBound(Knoten.x_data_Node) Step 2

            sw.WriteLine(Knoten.x_data_Node(i) & Chr(9) & Knoten.y1_data_Node(i))
            sw.WriteLine(Knoten.x_data_Node(i + 1) & Chr(9) & Knoten.y1_data_Node(i + 1))
            sw.WriteLine("-")

        Next
        sw.WriteLine("#end")
        ' The new node text is the base name of the saved path after passing through
        ' CleanFilename, with ".lim" appended.
        If Namen_des_Knoten_aendern = "manuel_Speichern_aendere_KnotenName" Then
            Knoten.Text = Filename & ".lim"
        End If
        Finally
        ' Runs even if writing fails, so the file is closed and the progress controls are hidden
        ' in every case.
        sw.Close()
        fs.Close()
        sw.Dispose()
        fs.Dispose()
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False
        End Try
    End Sub
    '############### kleinster dBuV wert aller Linien bilden
    Private Sub berechne_min_Grenzwert_Linie_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles berechne_min_Grenzwert_Linie_ToolStripMenuItem.Click
        ' All selected nodes are collected here, with no Exit For.
        Dim ausgewählte_Knoten() As My_dBuV_Node = {Nothing}
        For Each kn As My_dBuV_Node In TreeView_dBuV.Nodes.Item(2).Nodes
            If kn.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                ausgewählte_Knoten(UBound(ausgewählte_Knoten)) = kn
                ' Growing after each write leaves a trailing Nothing element in the array that is
                ' passed on.
                ReDim Preserve ausgewählte_Knoten(UBound(ausgewählte_Knoten) + 1)
            End If
        Next
        If Not ausgewählte_Knoten(0) Is Nothing Then
            Dim Erzeuge_Daten_knoten As Boolean = True
            Dim x_limits_Array As Double() = Nothing
            Dim y_limits_Array As Double() = Nothing
            ' The two output arrays start as Nothing and are passed to Suche_min_limit together
            ' with the selected nodes; Erzeuge_Daten_knoten is True.
            Suche_min_limit(ausgewählte_Knoten, x_limits_Array, y_limits_Array, Erzeuge_Daten_knoten)
        End If
    End Sub
    '################################### show und edit Limit Data in DatagridView
    Private Sub edit_show_Grenzwert_Linie_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles edit_show_Grenzwert_Linie_ToolStripMenuItem.Click
        dBuV_Limit_Line_Data.Height = 150
        dBuV_Limit_Line_Data.Width = 600
        Dim ausgewählte_Knoten() As My_dBuV_Node = {Nothing}
        For Each kn As My_dBuV_Node In TreeView_dBuV.Nodes.Item(2).Nodes
            If kn.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                ausgewählte_Knoten(UBound(ausgewählte_Knoten)) = kn
                Exit For
            End If
        Next
        If Not ausgewählte_Knoten(0) Is Nothing Then
            ' Only the first selected node is stored in the shared selected_Limit_Lines field.
            selected_Limit_Lines = ausgewählte_Knoten
            If Not IsNothing(selected_Limit_Lines) Then
                Dim i As Integer
                Dim x1(0) As Double
                Dim x2(0) As Double
                Dim y1(0) As Double
                Dim y2(0) As Double


                ' Splits the stored point pairs into four parallel arrays, one entry per segment,
                ' using the same grow-and-trim pattern as the lookup functions.
                For i = 0 To UBound(selected_Limit_Lines(0).x_data_Node) Step 2
                    x1(UBound(x1)) = selected_Limit_Lines(0).x_data_Node(i)
                    y1(UBound(y1)) = selected_Limit_Lines(0).y1_data_Node(i)
                    x2(UBound(x2)) = selected_Limit_Lines(0).x_data_Node(i + 1)
                    y2(UBound(y2)) = selected_Limit_Lines(0).y1_data_Node(i + 1)
                    ReDim Preserve x1(UBound(x1) + 1)
                    ReDim Preserve y1(UBound(y1) + 1)
                    ReDim Preserve x2(UBound(x2) + 1)
                    ReDim Preserve y2(UBound(y2) + 1)

                Next
                ReDim Preserve x1(UBound(x1) - 1)
                ReDim Preserve y1(UBound(y1) - 1)
                ReDim Preserve x2(UBound(x2) - 1)
                ReDim Preserve y2(UBound(y2) - 1)

                With dBuV_Limit_Line_Data.DataGridView1
                    .Rows.Clear()
                    For i = 0 To UBound(x1)
                        ' Each grid row holds one segment in the column order start x, start y,
                        ' end x, end y.
                        .Rows.Add(x1(i), y1(i), x2(i), y2(i))
                    Next
                End With
                dBuV_Limit_Line_Data.Text = "edit limit line : " & selected_Limit_Lines(0).Text
                dBuV_Limit_Line_Data.Limit_Line_Name_TextBox.Text = selected_Limit_Lines(0).Text
                ' The dialog height is taken from this form's own DataGridView1 and not from the
                ' dialog's grid. ShowDialog then blocks until the dialog is closed.
                dBuV_Limit_Line_Data.Height = DataGridView1.Height + 200
                dBuV_Limit_Line_Data.ShowDialog()
            End If
        End If
    End Sub

End Class
