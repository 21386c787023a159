' Gathers module-level helpers for S- and Y-parameter data, which are held as strings of two
' numbers joined by "i". The helpers load line styles from an ini file into shared arrays, turn
' reflection data into impedance and capacitance, scan data rows for sign changes and slope turns,
' and format numbers with engineering suffixes. They also write a SPICE subcircuit library and a
' matching .asy symbol from the children of a tree node. The netlist writer gets its source order
' from Erzeuge_E_Quellen_Matrix and its data lines from Daten_Punkte_der_E_Quelle, and it reads
' its options from controls on Container_S_Parameter. invertiere_Matrix and
' Berechne_LösungsMatrix_für_Y use indices from 1, the layout that schiebe_Array_um_eins builds
' from a zero-based array such as the one Berechne_Lösungs_Vektor returns.
Imports System.IO
Imports System.Numerics

Module Modul_S_parameter
    ''' <summary>
    ''' These are Public module fields, so the values here are only start values: any code in the
    ''' program can change them, and every reader then sees the new value.
    ''' </summary>
    Public Zeichenbereich_offset_links_S_Parameter As Integer = 100
    Public Zeichenbereich_offset_rechts_S_Parameter As Integer = 80

    Public Zeichenbereich_offset_oben_S_Parameter As Integer = 40
    Public Zeichenbereich_offset_unten_S_Parameter As Integer = 40

    'Definition Minimum und Maximum vom Testfenster

    Public x_Achse_Start_Wert_S_Parameter As Double = 0.1
    Public x_Achse_Ende_Wert_S_Parameter As Double = 1000
    Public y_Achse_Start_Wert_Mag_S_Parameter As Double = -100
    Public y_Achse_Ende_Wert_Mag_S_Parameter As Double = 0

    Public y_Achse_Start_Wert_Phase_S_Parameter As Double = -180
    Public y_Achse_Ende_Wert_Phase_S_Parameter As Double = 180

    ''' <summary>
    ''' The x axis starts in log mode; the two y-axis log flags start as False because Boolean
    ''' fields default to False.
    ''' </summary>
    Public x_Achse_Log_S_Parameter As Boolean = True
    Public y_Achse_Mag_Log_S_Parameter As Boolean
    Public y_Achse_Phase_Log_S_Parameter As Boolean

    ''' <summary>
    ''' Each array starts with a single slot. Lade_ini_File writes into the last slot and then grows
    ''' the array by one, so the three arrays stay parallel by index, with one entry per ini line.
    ''' </summary>
    Public Linien_Farben_S_Parameter(0) As Integer
    Public Linien_Dicke_S_Parameter(0) As Integer
    Public Linien_Art_S_Parameter(0) As Integer


    Public string_tmp_S_Parameter As String

    ''' <summary>
    ''' Collapses every run of tabs and spaces into a single space and trims the ends. For example,
    ''' "a&lt;TAB&gt;&lt;TAB&gt;b  c" becomes " a b  c" after the tab pass, then "a b c" after the
    ''' space pass.
    ''' </summary>
    Public Function String_Space_TAB_nur_Einmal(ByVal myString As String) As String
        'bearbeitet den String bis maximal ein " " erkannt wird
        Dim myString_tmp As String = ""
        Dim t_array As Object
        ' Tabs are handled first, so the second pass only has to deal with spaces.
        If InStr(myString, vbTab) <> 0 Then
            t_array = Split(myString, vbTab)
            For i = 0 To UBound(t_array)
                If t_array(i) <> "" Then
                    myString_tmp = myString_tmp & " " & t_array(i)
                End If
            Next
            myString = myString_tmp
            myString_tmp = ""
        End If
        t_array = Split(myString, " ")
        For i = 0 To UBound(t_array)
            ' Adjacent separators make Split return empty pieces; skipping them is what collapses
            ' a run of separators to one.
            If t_array(i) <> "" Then
                myString_tmp = myString_tmp & " " & t_array(i)
            End If
        Next
        ' Trim removes the space that was put in front of the first piece; input made only of
        ' blanks gives "".
        myString_tmp = Trim(myString_tmp)
        Return myString_tmp
    End Function

    ''' <summary>
    ''' Reads one "colour width style" line at a time into the three shared Linien_ arrays. When the
    ''' ini file is missing, it first writes a default file and then reads that file the same way.
    ''' Entries are appended to whatever the arrays already hold, because nothing here resets them.
    ''' </summary>
    Public Sub Lade_ini_File_S_parameter()
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim datei As String
        datei = Application.StartupPath & "\ini\S_Parameter_Color.ini"
        If File.Exists(datei) = True Then
            fs = New FileStream(datei, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fs)
            While sr.Peek <> -1
                ' Split uses a single space, so each line needs exactly one space between at least
                ' three integer fields. A doubled space gives an empty field, and converting an
                ' empty field to Integer throws.
                Dim Daten_Array As Object = Split(sr.ReadLine, " ")
                Linien_Farben_S_Parameter(UBound(Linien_Farben_S_Parameter)) = Daten_Array(0)
                ' The array grows only after the slot is written, so once the loop ends the last
                ' slot of each array is still empty.
                ReDim Preserve Linien_Farben_S_Parameter(UBound(Linien_Farben_S_Parameter) + 1)
                Linien_Dicke_S_Parameter(UBound(Linien_Dicke_S_Parameter)) = Daten_Array(1)
                ReDim Preserve Linien_Dicke_S_Parameter(UBound(Linien_Dicke_S_Parameter) + 1)
                Linien_Art_S_Parameter(UBound(Linien_Art_S_Parameter)) = Daten_Array(2)
                ReDim Preserve Linien_Art_S_Parameter(UBound(Linien_Art_S_Parameter) + 1)
            End While
            sr.Close()
            sr.Dispose()
            fs.Close()
            fs.Dispose()
            ' Drops the empty trailing slot from the colour array.
            ReDim Preserve Linien_Farben_S_Parameter(UBound(Linien_Farben_S_Parameter) - 1)
        Else
            Dim Farbcode As Integer
            Dim i_counter As Integer = 0
            Dim farben_array(125) As Integer
            ' Step 63 gives the channel values 0, 63, 126, 189 and 252. That is five per channel,
            ' so 5×5×5 = 125 colours fill indices 0 to 124 of the 126-slot array.
            For r As Integer = 0 To 255 Step 63
                For g As Integer = 0 To 255 Step 63
                    For b As Integer = 0 To 255 Step 63
                        farben_array(i_counter) = RGB(r, g, b)
                        i_counter += 1
                    Next
                Next
            Next

            'erzeuge eine kleine ini
            fs = New System.IO.FileStream(datei, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, IO.FileShare.Read)
            Dim sw As New StreamWriter(fs)
            ' Writes entries 1 to 124, which is 124 lines, each with width 2 and style 0.
            For i = 1 To UBound(farben_array) - 1
                sw.WriteLine(farben_array(i) & " " & "2" & " " & "0")
            Next
            sw.Close()
            sw.Dispose()
            fs.Close()
            fs.Dispose()
            System.Threading.Thread.Sleep(200)

            Dim fs1 As FileStream
            Dim sr1 As StreamReader
            fs1 = New FileStream(datei, FileMode.Open, FileAccess.Read)
            sr1 = New StreamReader(fs1)
            ' The freshly written file is read back with the same parsing as the branch above, so
            ' both branches fill the arrays in the same way.
            While sr1.Peek <> -1
                Dim Daten_Array As Object = Split(sr1.ReadLine, " ")
                Linien_Farben_S_Parameter(UBound(Linien_Farben_S_Parameter)) = Daten_Array(0)
                ReDim Preserve Linien_Farben_S_Parameter(UBound(Linien_Farben_S_Parameter) + 1)
                Linien_Dicke_S_Parameter(UBound(Linien_Dicke_S_Parameter)) = Daten_Array(1)
                ReDim Preserve Linien_Dicke_S_Parameter(UBound(Linien_Dicke_S_Parameter) + 1)
                Linien_Art_S_Parameter(UBound(Linien_Art_S_Parameter)) = Daten_Array(2)
                ReDim Preserve Linien_Art_S_Parameter(UBound(Linien_Art_S_Parameter) + 1)
            End While
            sr1.Close()
            sr1.Dispose()
            fs1.Close()
            fs1.Dispose()
            ReDim Preserve Linien_Farben_S_Parameter(UBound(Linien_Farben_S_Parameter) - 1)
        End If
    End Sub

    ''' <summary>
    ''' Searches the subtree depth-first and puts the selected node into n_tmp; ByRef carries the
    ''' hit back up through the recursion. If no node in the subtree is selected, n_tmp keeps the
    ''' value the caller passed in.
    ''' </summary>
    Public Sub Suche_Knoten_welcher_Selektiert_ist_Recursive(ByRef n As TreeNode, ByRef n_tmp As TreeNode)
        Dim child As TreeNode
        ' A selected node's children are not searched, but the caller's loop still recurses into
        ' that node's siblings.
        If n.IsSelected Then
            n_tmp = n
            Exit Sub
        End If
        For Each child In n.Nodes
            Suche_Knoten_welcher_Selektiert_ist_Recursive(child, n_tmp)
        Next child
    End Sub

    ''' <summary>
    ''' Resets the colours of n and of every node below it, whether or not a node was selected or
    ''' marked.
    ''' </summary>
    Public Sub Suche_alle_Selektierten_Knoten_und_Loesche_Markierung_in_S_Parameter(ByRef n As TreeNode)
        Dim child As TreeNode
        n.BackColor = Color.White
        n.ForeColor = Color.Black
        For Each child In n.Nodes
            Suche_alle_Selektierten_Knoten_und_Loesche_Markierung_in_S_Parameter(child)
        Next child
    End Sub

    ''' <summary>
    ''' Daten_satz is a 2-D array whose row 1 holds "aib" strings. The method compares the sign of
    ''' the part after "i" between neighbouring columns. It returns the column index of each change
    ''' followed by a TAB, then the number of changes negated. Example: second parts 10, 5, -3, -4,
    ''' 2 change at columns 2 and 4, giving "2&lt;TAB&gt;4&lt;TAB&gt;-2".
    ''' </summary>
    Public Function Ermittle_Vorzeichen_Wechsel_in_S11_Phase_Frequenzpunkte_und_Anzahl(ByVal Daten_satz As Array) As String
        Dim re_array As Object
        Dim rtn As String = ""
        re_array = Split(Daten_satz(1, 0), "i")


        ' Math.Sign returns -1, 0 or 1, so an exact zero counts as a sign state of its own and
        ' entering or leaving it counts as a change.
        Dim Vorzeichen_tmp As Integer = Math.Sign(CDbl(re_array(1)))
        Dim Vorzeichen_wechsel_anzahl As Integer = 0

        For n = 1 To UBound(Daten_satz, 2)
            re_array = Split(Daten_satz(1, n), "i")
            If Math.Sign(CDbl(re_array(1))) <> Vorzeichen_tmp Then
                Vorzeichen_wechsel_anzahl += 1
                rtn = rtn & n.ToString & vbTab
                Vorzeichen_tmp = Math.Sign(CDbl(re_array(1)))
            End If
        Next n
        ' With no changes the result is just "0"; otherwise the last TAB field is the negated
        ' count.
        rtn = rtn & (Vorzeichen_wechsel_anzahl * -1).ToString
        Return rtn
    End Function

    ''' <summary>
    ''' Takes a magnitude-in-dB/phase string, converts it to linear magnitude and then to
    ''' real/imaginary form, and computes 50·(1+S)/(1−S) (add_complex gives the numerator,
    ''' sub_complex the denominator). The result goes back to magnitude/phase form. Example: S = 0
    ''' gives 50, while S = 1 makes the denominator zero.
    ''' </summary>
    Public Function Mag_dB_Phase_in_Impedanz_Mag_Lin_Phase(ByVal Mag_dB_Phase As String) As String
        Dim rtn As String

        'bestimmung Z = 50 * ( 1-S11 / 1 + S11 )
        Dim Impedanc_re_im As String

        ' The same dB-to-complex conversion chain is run twice, once for the numerator and once
        ' for the denominator.
        Impedanc_re_im = div_complex(add_complex("1i0", Mag_lin_Phase_in_re_im_complex(Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(Mag_dB_Phase))), sub_complex("1i0", Mag_lin_Phase_in_re_im_complex(Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(Mag_dB_Phase))))
        Impedanc_re_im = mul_complex("50i0", Impedanc_re_im)
        rtn = re_im_nach_Mag_Lin_Phase_Complex(Impedanc_re_im)

        Return rtn

    End Function

    ''' <summary>
    ''' Takes the imaginary part of the impedance (given as magnitude/phase), uses its absolute
    ''' value X, and returns C = 1/(2π·f·X). Example: f = 1e6 and X = 159.15 give 2π·1e6·159.15 ≈
    ''' 1e9, so C ≈ 1e-9. The sign of X is dropped, so inductive and capacitive reactance give the
    ''' same result.
    ''' </summary>
    Public Function Berechne_Kondensator(ByVal Frequenz As String, ByVal Impedanz_Phase As String) As String

        Dim rtn As String = "-1"

        Dim temp_string() As String = Split(Impedanz_Phase, "i")

        Dim c As Double = CDbl(im_complex(Mag_lin_Phase_in_re_im_complex(Impedanz_Phase)))
        c = Math.Abs(c)

        ' The Double result is converted to a string when it is returned. A zero frequency or zero
        ' reactance divides by zero in Double arithmetic and gives Infinity instead of an
        ' exception.
        rtn = (1 / (2 * Math.PI * CDbl(Frequenz) * c))
        Return rtn
    End Function
    ''' <summary>
    ''' Fills Txt_tmp with a fixed one-port symbol: a 320×96 rectangle, a value attribute taken from
    ''' the file name, and two pins at x = ±160.
    ''' </summary>
    Public Sub erstelle_Symbol_ASY_File_1_Port(ByVal Txt_tmp As TextBox, ByVal file_name As String)
        'generiere erstmal ein Dummy Symbol


        Txt_tmp.Clear()
        Txt_tmp.AppendText("Version 4" & vbCrLf)
        Txt_tmp.AppendText("SymbolType BLOCK" & vbCrLf)
        Txt_tmp.AppendText("RECTANGLE Normal -160 -48 160 48" & vbCrLf)
        Txt_tmp.AppendText("WINDOW 3 4 -60 Center 2" & vbCrLf)
        Txt_tmp.AppendText("SYMATTR Value " & nur_FileName(file_name) & vbCrLf)
        ' The left pin gets SpiceOrder 1 and the right pin gets 2, which matches the p-then-m port
        ' order of the subcircuit header written elsewhere in this module.
        Dim spice_order As Integer = 1
        Txt_tmp.AppendText("PIN -160 0 LEFT 8" & vbCrLf)
        Txt_tmp.AppendText("PINATTR PinName Port_1_p" & vbCrLf)
        Txt_tmp.AppendText("PINATTR SpiceOrder " & spice_order & vbCrLf)
        spice_order += 1
        Txt_tmp.AppendText("PIN 160 0 RIGHT 8" & vbCrLf)
        Txt_tmp.AppendText("PINATTR PinName Port_1_m" & vbCrLf)
        Txt_tmp.AppendText("PINATTR SpiceOrder " & spice_order & vbCrLf)
        spice_order += 1
        Dim x1, x2, y1, y2 As Integer
        ' The four LINE records below use fixed coordinates and draw one connected path above the
        ' centre of the rectangle.
        x1 = 6
        x2 = 0
        y1 = -30
        y2 = -30
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        x1 = 6
        x2 = 6
        y1 = -30
        y2 = -24
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        x1 = 6
        x2 = 10
        y1 = -24
        y2 = -34
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        x1 = 10
        x2 = 20
        y1 = -34
        y2 = -34
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)

    End Sub

    ''' <summary>
    ''' Returns True as soon as any element of the 1-D array equals 0, but it still scans the whole
    ''' array; an empty array gives False.
    ''' </summary>
    Public Function Phase_nicht_45Grad(ByVal Daten_satz As Array) As Boolean
        Dim rtn As Boolean = False
        For i = 0 To UBound(Daten_satz)
            If Daten_satz(i) = 0 Then
                rtn = True
            End If
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Converts each column of row 1 from dB/phase to impedance magnitude/phase and marks each
    ''' point +100 if its phase fell against the previous point, or −100 otherwise. It averages the
    ''' markers in blocks of four and then walks backwards to find where a fully agreeing block
    ''' flips sign. It returns strings of the form "frequency&lt;TAB&gt;marker&lt;TAB&gt;index".
    ''' </summary>
    Public Function Suche_Frequenzpunkte_wo_Phase_keine_Steigung_hat(ByVal daten_array As Array) As Array

        'kopiere daten_array nach clone

        Dim clone As System.Array
        ' Array.Clone makes a new array, so replacing entries in clone leaves the caller's array
        ' unchanged.
        clone = daten_array.Clone

        For i = 0 To UBound(clone, 2)
            Dim S_tmp As String
            ' This is the same 50·(1+S)/(1−S) conversion as in
            ' Mag_dB_Phase_in_Impedanz_Mag_Lin_Phase, written inline.
            S_tmp = div_complex(add_complex("1i0", Mag_lin_Phase_in_re_im_complex(Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(clone(1, i)))), sub_complex("1i0", Mag_lin_Phase_in_re_im_complex(Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(clone(1, i)))))
            S_tmp = mul_complex("50i0", S_tmp)
            Dim S_tmp_Mag_Lin_Phase As String
            S_tmp_Mag_Lin_Phase = re_im_nach_Mag_Lin_Phase_Complex(S_tmp)
            clone(1, i) = S_tmp_Mag_Lin_Phase
        Next i
        'wandle in Array in double um
        Dim array_double(1, UBound(clone, 2)) As Double
        Dim zahl_array As Object
        For i = 0 To UBound(clone, 2)
            array_double(0, i) = clone(0, i)
            ' The part after "i" of the converted impedance is taken as its phase.
            zahl_array = Split(clone(1, i), "i")
            array_double(1, i) = zahl_array(1)
        Next i

        'runden auf 1 nach dem mal -1
        Dim array_double_neu(1, UBound(clone, 2)) As Double
        ' The comparison rounds both values to one decimal. The first point is compared with
        ' itself, so it always gets −100.
        Dim s_Tmp_1 As Double = array_double(1, 0)
        Dim s_tmp_2 As Integer
        For i = 0 To UBound(array_double, 2)
            If Math.Round(array_double(1, i), 1) < Math.Round(s_Tmp_1, 1) Then
                s_tmp_2 = 100
            Else
                s_tmp_2 = -100
            End If
            array_double_neu(0, i) = array_double(0, i)
            array_double_neu(1, i) = s_tmp_2
            s_Tmp_1 = array_double(1, i)
        Next i

        'glättung array mit gleitendem durchschnitt 
        'Anzahl datenpunkte zur mittelwert bildung
        Dim datenpunkte_parameter As Integer = 4
        Dim temp_mittelwert As Double
        ' Replaces each block of four markers with its mean, so a value is one of −100, −50, 0, 50
        ' or 100. Example: 100, 100, 100, −100 averages to 50. With 10 points, blocks 0–3 and 4–7
        ' are averaged and points 8 and 9 keep their raw ±100.
        For i = 0 To UBound(array_double_neu, 2) - datenpunkte_parameter + 1 Step datenpunkte_parameter
            temp_mittelwert = 0
            For x = 0 To datenpunkte_parameter - 1
                temp_mittelwert += array_double_neu(1, i + x)
            Next
            For x = 0 To datenpunkte_parameter - 1
                array_double_neu(1, i + x) = temp_mittelwert / datenpunkte_parameter
            Next
        Next
        'suche auf ob ein vorzeichenwechsel vorhanden ist also oberer bereich in unteren wechselt

        Dim temp_Vorzeichen As Integer
        ' The reference sign comes from the last point, because the scan below runs from the end
        ' to the start.
        temp_Vorzeichen = Math.Sign(array_double_neu(1, UBound(array_double_neu, 2) - 0))

        Dim string_liste(0) As String

        For j = 0 To UBound(array_double_neu, 2)
            ' Only values of exactly ±100, which means a block where all four agreed or an
            ' unaveraged trailing point, can register a change. The reference then switches to the
            ' new sign.
            If Math.Sign(array_double_neu(1, UBound(array_double_neu, 2) - j)) <> temp_Vorzeichen AndAlso (array_double_neu(1, UBound(array_double_neu, 2) - j) = 100 Or array_double_neu(1, UBound(array_double_neu, 2) - j) = -100) Then
                ' Because of the backward scan, entries come out in descending index order.
                string_liste(UBound(string_liste)) = array_double_neu(0, UBound(array_double_neu, 2) - j) & vbTab & array_double_neu(1, UBound(array_double_neu, 2) - j) & vbTab & (UBound(array_double_neu, 2) - j)
                ReDim Preserve string_liste(UBound(string_liste) + 1)
                temp_Vorzeichen = Math.Sign(array_double_neu(1, UBound(array_double_neu, 2) - j))
            End If
        Next
        ' Removes the unused last slot; when nothing matched, the result is a zero-length array.
        ReDim Preserve string_liste(UBound(string_liste) - 1)

        Return string_liste
    End Function

    ''' <summary>
    ''' Works on the dB magnitude (20·log10 of the part before "i") across columns. It returns the
    ''' indices where the slope turns, each followed by a TAB, and then the negated count. Example:
    ''' dB values 10, 8, 6, 7, 9, 5 start as falling ("Min"), turn at 3 and again at 5, and give
    ''' "3&lt;TAB&gt;5&lt;TAB&gt;-2".
    ''' </summary>
    Public Function Suche_Frequenzpunkte_wo_Impedanz_keine_Steigung_hat(ByVal Daten_satz As Array) As String
        Dim rtn As String = ""
        Dim re_array As Object
        re_array = Split(Daten_satz(1, 0), "i")
        Dim Vorzeichen_Flankenwechsel As String
        Dim Impedanz_abs_Tmp As Double
        ' A magnitude of 0 gives −Infinity, and every later value compares greater than or equal
        ' to it.
        Impedanz_abs_Tmp = 20 * Math.Log10(re_array(0))
        Dim Flankenwechsel_anzahl As Integer = 0
        Dim n As Integer
        For n = 1 To UBound(Daten_satz, 2)

            re_array = Split(Daten_satz(1, n), "i")
            'abtest ob die Steigung noch positiv ist
            Dim Impedanz_abs_TMP_1 As Double = 20 * Math.Log10(re_array(0))
            ' The first pass only finds the starting direction: it walks forward while the dB
            ' value does not rise.
            If Impedanz_abs_TMP_1 <= Impedanz_abs_Tmp Then
                Impedanz_abs_Tmp = 20 * Math.Log10(re_array(0))
            Else
                'kein Vorzeichenwechsel
                Exit For
            End If
        Next n

        ' n ≥ 2 means the first step did not rise, so the curve starts as falling ("Min"). n = 1
        ' means the first step rose. With only one column the loop never runs, n stays 1, and the
        ' result is "Max".
        If n >= 2 Then
            Vorzeichen_Flankenwechsel = "Min"
        Else
            Vorzeichen_Flankenwechsel = "Max"
        End If
        re_array = Split(Daten_satz(1, 0), "i")
        Impedanz_abs_Tmp = 20 * Math.Log10(re_array(0))
        Flankenwechsel_anzahl = 0
        For n = 1 To UBound(Daten_satz, 2)
            re_array = Split(Daten_satz(1, n), "i")

            ' The scan stops after 10 recorded turns, so the returned count is never below −10.
            If Flankenwechsel_anzahl = 10 Then Exit For
            If Vorzeichen_Flankenwechsel = "Min" Then
                'abtest ob die Steigung noch positiv ist
                If Not (20 * Math.Log10(re_array(0)) <= Impedanz_abs_Tmp) Then
                    Vorzeichen_Flankenwechsel = "Max"
                    Flankenwechsel_anzahl += 1
                    rtn = rtn & n.ToString & vbTab
                End If
            Else
                If Not (20 * Math.Log10(re_array(0)) >= Impedanz_abs_Tmp) Then
                    Vorzeichen_Flankenwechsel = "Min"
                    Flankenwechsel_anzahl += 1
                    rtn = rtn & n.ToString & vbTab
                End If
            End If
            ' The reference moves to every new point, so each comparison is between neighbours and
            ' not against the last turn.
            Impedanz_abs_Tmp = 20 * Math.Log10(re_array(0))
        Next n
        rtn = rtn & (Flankenwechsel_anzahl * -1).ToString
        Return rtn
    End Function

    ''' <summary>
    ''' Scales a value by a power of ten that is a multiple of 3 and appends a suffix. Examples:
    ''' 0.0047 → "4.7m", 4.7e-5 → "47u", 4700 → "4.7k", 2.2e6 → "2.2Meg". Zero returns "0" straight
    ''' away.
    ''' </summary>
    Public Function wandle_Zahl_in_m_u_n_p(ByVal Wert As Single) As String
        Dim rtn As String

        If Wert = 0 Then
            rtn = "0"
            Return rtn
        End If
        If Math.Abs(Wert) < 1 Then

            Dim n_exponent As Double = 3
            Dim d_exponent As Double
            ' Finds the smallest n from 3 to 30 at which |Wert|·10^n is at least 1. If no n in
            ' that range works, the loop leaves n at 33 and Case Else returns Wert unscaled.
            For n_exponent = 3 To 30 Step 3
                If (Math.Abs(Wert) * Math.Pow(10, n_exponent)) < 1 Then
                Else
                    Exit For
                End If
            Next n_exponent
            d_exponent = Wert * Math.Pow(10, n_exponent)
            ' "###.#####" rounds to at most five decimals. Storing the result back in a Double
            ' drops the formatting, and the later concatenation uses the current culture's number
            ' format.
            d_exponent = Format(d_exponent, "###.#####")
            Select Case n_exponent
                Case 3
                    rtn = d_exponent & "m"
                Case 6
                    rtn = d_exponent & "u"
                Case 9
                    rtn = d_exponent & "n"
                Case 12
                    rtn = d_exponent & "p"
                Case 15
                    rtn = d_exponent & "f"
                Case 18
                    rtn = d_exponent & "a"
                Case 21
                    rtn = d_exponent & "1e-21"
                Case 24
                    rtn = d_exponent & "1e-24"
                Case 27
                    rtn = d_exponent & "1e-27"
                Case 30
                    rtn = d_exponent & "1e-30"
                Case Else
                    rtn = Wert
            End Select
        Else
            Dim n_exponent As Double = 3
            Dim d_exponent As Double
            ' For |Wert| ≥ 1, finds the first n at which |Wert|/10^n is at most 1000. A value from
            ' 1 to 1000 therefore stops at n = 3 (for example 50 gives "0.05k"), and a value above
            ' 1e24 leaves the loop with n = 24 and gets "Yotta".
            For n_exponent = 3 To 21 Step 3
                If (Math.Abs(Wert) / Math.Pow(10, n_exponent)) > 1000 Then
                Else
                    Exit For
                End If
            Next n_exponent
            d_exponent = Wert / Math.Pow(10, n_exponent)
            d_exponent = Format(d_exponent, "###.#######")
            Select Case n_exponent
                Case 3
                    rtn = d_exponent & "k"
                Case 6
                    rtn = d_exponent & "Meg"
                Case 9
                    rtn = d_exponent & "G"
                Case 12
                    rtn = d_exponent & "T"
                Case 15
                    rtn = d_exponent & "Peta"
                Case 18
                    rtn = ((Wert / (10 ^ n_exponent)) & "E")
                    rtn = d_exponent & "Exa"
                Case 21
                    rtn = d_exponent & "Zetta"
                Case 24
                    rtn = d_exponent & "Yotta"
                Case 27
                    rtn = d_exponent & "1e-27"
                Case 30
                    rtn = d_exponent & "1e-30"
                Case Else
                    rtn = Wert
            End Select
        End If

        Return rtn
    End Function

    'Function zur Kürzung :m,u,n,p,k,Meg,G,T,Peta,Exa,Zetta,Yotta)
    Public Function wandle_Zahl_in_m_u_n_p_neu(ByVal Wert As Single) As String
        ' The branch for values below 1 works the same way as in wandle_Zahl_in_m_u_n_p; only
        ' values of 1 or more are handled differently.
        Dim rtn As String

        If Wert = 0 Then
            rtn = "0"
            Return rtn
        End If
        If Math.Abs(Wert) < 1 Then

            Dim n_exponent As Double = 3
            Dim d_exponent As Double
            For n_exponent = 3 To 30 Step 3
                If (Math.Abs(Wert) * Math.Pow(10, n_exponent)) < 1 Then
                Else
                    Exit For
                End If
            Next n_exponent
            d_exponent = Wert * Math.Pow(10, n_exponent)
            d_exponent = Format(d_exponent, "###.#####")
            Select Case n_exponent
                Case 3
                    rtn = d_exponent & "m"
                Case 6
                    rtn = d_exponent & "u"
                Case 9
                    rtn = d_exponent & "n"
                Case 12
                    rtn = d_exponent & "p"
                Case 15
                    rtn = d_exponent & "f"
                Case 18
                    rtn = d_exponent & "a"
                Case 21
                    rtn = d_exponent & "1e-21"
                Case 24
                    rtn = d_exponent & "1e-24"
                Case 27
                    rtn = d_exponent & "1e-27"
                Case 30
                    rtn = d_exponent & "1e-30"
                Case Else
                    rtn = Wert
            End Select
        Else
            Wert.ToString()
            Dim daten_array As Object
            ' The "E" format splits the value into mantissa and exponent. For example, 4700 gives
            ' "4.700000E+003", split into "4.700000" and "+003", and CInt turns the exponent into
            ' 3. The mantissa text is converted back to a number with the current culture.
            daten_array = Wert.ToString("E").Split(New Char() {"E"c})
            ' Exponents are grouped in threes, and the mantissa is scaled by the remainder.
            ' Exponent 0–2 gets no suffix (50 → 50), 3 → 4.7k, 4 → 4.7·10 = "47k", 6 → "Meg", and
            ' so on up to 23 ("Zetta"). From 24 up, mantissa and exponent text are joined, for
            ' example "1.000000+024".
            Select Case CInt(daten_array(1))
                Case Is <= 2
                    rtn = daten_array(0) * (10 ^ (CInt(daten_array(1)).ToString))
                Case Is <= 5
                    rtn = (daten_array(0) * (10 ^ (CInt(daten_array(1) - 3).ToString))) & "k"
                Case Is <= 8
                    rtn = (daten_array(0) * (10 ^ (CInt(daten_array(1) - 6).ToString))) & "Meg"
                Case Is <= 11
                    rtn = (daten_array(0) * (10 ^ (CInt(daten_array(1) - 9).ToString))) & "G"
                Case Is <= 14
                    rtn = (daten_array(0) * (10 ^ (CInt(daten_array(1) - 12).ToString))) & "T"
                Case Is <= 17
                    rtn = (daten_array(0) * (10 ^ (CInt(daten_array(1) - 15).ToString))) & "Peta"
                Case Is <= 20
                    rtn = (daten_array(0) * (10 ^ (CInt(daten_array(1) - 18).ToString))) & "Exa"
                Case Is <= 23
                    rtn = (daten_array(0) * (10 ^ (CInt(daten_array(1) - 21).ToString))) & "Zetta"
                Case Else
                    rtn = daten_array(0) & daten_array(1)
            End Select
        End If

        Return rtn
    End Function

    ''' <summary>
    ''' Builds the port pairs "j,i" in an order that puts every diagonal pair first. For ports = 3
    ''' the result is 1,1 2,2 3,3 1,2 2,1 3,1 1,3 2,3 3,2. The S branch of erstelle_Lib_und_Asy_neu
    ''' relies on this: the first ports entries are the diagonal pairs in port order, and each
    ''' following group of ports entries extends every port's source chain by one link.
    ''' </summary>
    Public Function Erzeuge_E_Quellen_Matrix(ByVal ports As Integer) As Array
        Dim string_liste(0) As String
        Dim string_liste_1(0) As String
        For j = 1 To ports
            For i = 1 To ports

                ' Lists all ports² pairs row by row: 1,1 1,2 … ports,ports.
                string_liste(UBound(string_liste)) = j & "," & i
                ReDim Preserve string_liste(UBound(string_liste) + 1)
            Next i
        Next j
        ReDim Preserve string_liste(UBound(string_liste) - 1)

        'kopieren
        string_liste_1 = string_liste.Clone

        Dim string_lis(ports - 1) As String
        Dim string_lis_1(ports - 1) As String
        Dim start_punkt As Integer = 2
        Dim index As Integer = ports - 1
        'Suchen der jeweils höchsten von Spalte 1
        For j = ports To UBound(string_liste)
            If j Mod ports = 0 Then
                For n = 0 To ports - 1
                    string_lis(n) = string_liste(j + n)
                Next n

                'Sortieren
                Dim string_lis_tmp() As String = string_lis.Clone
                For n = 0 To ports - 1
                    If ((start_punkt - 1) = n) Then
                        string_lis(0) = string_lis_tmp(n)
                    End If
                Next n
                Dim temp_i As Integer
                temp_i = 1
                'restliche sortieren
                For n = 0 To ports - 1
                    If ((start_punkt - 1) <> n) Then
                        string_lis(temp_i) = string_lis_tmp(n)
                        temp_i += 1

                    End If
                Next n

                'umkopieren in string_liste_1
                For n = 0 To ports - 1
                    index += 1
                    string_liste_1(index) = string_lis(n)
                Next n
                start_punkt += 1
            End If

        Next j

        'kopieren
        string_liste = string_liste_1.Clone

        Dim i_t As Integer = 0
        ' Regroups by position inside each block: all entries at offset 0 come first, then all
        ' entries at offset 1, and so on. This gathers the front diagonal entries of all blocks
        ' into the first group.
        For m = 0 To ports - 1
            For n = 0 To UBound(string_liste)
                If n Mod ports = m Then
                    string_liste_1(i_t) = string_liste(n)
                    i_t += 1
                End If
            Next n
        Next m

        Return string_liste_1
    End Function

    Public Sub erstelle_Lib_und_Asy_neu(ByVal Knoten_zum_Speichern As My_S_Parameter_Node, ByRef Pfad As String, ByRef Txt_tmp As TextBox, ByVal fstart As Double, ByVal fstop As Double)
        ' The child count must be a perfect square: 4 children give 2 ports, 9 give 3. Assigning
        ' Math.Sqrt to Integer rounds, so any other count does not match the pairs the nodes name.
        Dim ports As Integer = Math.Sqrt(Knoten_zum_Speichern.GetNodeCount(False))
        Dim index As Integer
        Dim string_tmp As String = ""
        ' Any validation failure resets the combo box and leaves before Txt_tmp is cleared or any
        ' file is written.
        If Container_S_Parameter.ComboBox_window_fft.Text = "none" Then
            string_tmp = "none"
        Else
            ' Removes every "s" and "S" from the text, for example "10ns" → "10n", before the
            ' suffix conversion. The value must then be numeric and no greater than 1.
            Container_S_Parameter.ComboBox_window_fft.Text = Replace(Container_S_Parameter.ComboBox_window_fft.Text, "s", "")
            Container_S_Parameter.ComboBox_window_fft.Text = Replace(Container_S_Parameter.ComboBox_window_fft.Text, "S", "")
            string_tmp = wandle_text_mit_n_p_f_in_ENG(Container_S_Parameter.ComboBox_window_fft.Text)
            If Not IsNumeric(string_tmp) Then
                MessageBox.Show("no number in window value found", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Container_S_Parameter.ComboBox_window_fft.Text = "10n"
                Exit Sub
            End If
            If string_tmp > 1 Then
                MessageBox.Show("value in window is > 1 !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Container_S_Parameter.ComboBox_window_fft.Text = "10n"
                Exit Sub
            End If
        End If
        Dim string_tmp_2 As String = ""
        If Container_S_Parameter.ComboBox_mtol_fft.Text = "none" Then
            string_tmp_2 = "none"
        Else
            ' mtol may carry a "%" sign, which is removed; a value above 10 is rejected and the
            ' box is reset to "1".
            Container_S_Parameter.ComboBox_mtol_fft.Text = Replace(Container_S_Parameter.ComboBox_mtol_fft.Text, "%", "")
            string_tmp_2 = wandle_text_mit_n_p_f_in_ENG(Container_S_Parameter.ComboBox_mtol_fft.Text)
            If Not IsNumeric(string_tmp_2) Then
                MessageBox.Show("no number in mtol value found", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Container_S_Parameter.ComboBox_mtol_fft.Text = "0.01"
                Exit Sub
            End If
            If string_tmp_2 > 10 Then
                MessageBox.Show("value in window is > 1 !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Container_S_Parameter.ComboBox_mtol_fft.Text = "1"
                Exit Sub
            End If
        End If


        Container_S_Parameter.lbl_Fortschritt_S_Parameter.Visible = True
        Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "search data.."
        Container_S_Parameter.lbl_Fortschritt_S_Parameter.Refresh()
        Container_S_Parameter.ProgressBar_S_Parameter.Visible = True
        Container_S_Parameter.ProgressBar_S_Parameter.Value = 0
        System.Threading.Thread.Sleep(100)

        'Asy und Library erzeugen
        Txt_tmp.Clear()
        ' Tag "Y" writes one G source per child node; any other tag goes through the E-source
        ' chain further down.
        If Knoten_zum_Speichern.Tag = "Y" Then
            'alle Y Daten
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "colect Y data.."
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Refresh()
            'bestimme anzahl Punkte max
            Dim punkte_max_anzahl As Integer = UBound(CType(Knoten_zum_Speichern.Nodes.Item(0), My_S_Parameter_Node).x_data_Node)
            ports = Math.Sqrt(Knoten_zum_Speichern.GetNodeCount(False))
            If ports = -1 Then Exit Sub
            Dim gesamt_Daten_array(1, Knoten_zum_Speichern.GetNodeCount(False)) As String
            For n = 0 To Knoten_zum_Speichern.GetNodeCount(False) - 1
                gesamt_Daten_array(0, n) = Knoten_zum_Speichern.Nodes.Item(n).Text
                Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "colect data : " & Knoten_zum_Speichern.Nodes.Item(n).Text
                Container_S_Parameter.ProgressBar_S_Parameter.Maximum = punkte_max_anzahl + 10
                For i = 0 To punkte_max_anzahl
                    ' DoEvents on every point lets the form repaint and handle input while the
                    ' data is being collected.
                    My.Application.DoEvents()
                    Container_S_Parameter.ProgressBar_S_Parameter.Value = i
                    gesamt_Daten_array(1, n) = gesamt_Daten_array(1, n) & (CType(Knoten_zum_Speichern.Nodes.Item(n), My_S_Parameter_Node).x_data_Node(i)) & " " & (CType(Knoten_zum_Speichern.Nodes.Item(n), My_S_Parameter_Node).y_data_Node_MAG_LOG(i)) & " " & (CType(Knoten_zum_Speichern.Nodes.Item(n), My_S_Parameter_Node).y_data_Node_Phase(i)) & " "
                Next
            Next

            Dim Node_tmp As My_S_Parameter_Node = Nothing
            Dim Node_string_tmp As Object

            Dim Textbox_Header As String
            ' The header lists Port_k_p and Port_k_m for each port in turn, the same order the
            ' symbol pins get as SpiceOrder.
            Textbox_Header = ".SUBCKT" & " " & nur_FileName_ohne_Extension(nur_FileName(Pfad))
            Dim string_Modell_Header_PORT As String
            For k = 1 To ports
                string_Modell_Header_PORT = " Port_" & k & "_p" & " Port_" & k & "_m"
                Textbox_Header = Textbox_Header & string_Modell_Header_PORT
            Next k
            Txt_tmp.AppendText(Textbox_Header & vbCrLf)

            Dim Port_p_info(ports) As String
            Dim Port_m_info(0) As String
            Dim Port_p_Texbox_Child As String
            Dim Port_m_Texbox_Child As String
            'bestimmung welcher E-Quelle in welchen Knoten verbunden werden muss für Info textbox

            Dim Daten_String_TAG As String = ""
            Dim string_tmp_child As String

            Dim temp_counter As Integer
            'für Jeden Graph
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "create spice netlist, please wait....."
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Refresh()
            Container_S_Parameter.ProgressBar_S_Parameter.Value = 0
            ' For each pair (j,i), the loop finds the child whose text, with "Y" removed, splits
            ' into j and i. It writes a G source across Port_j_p and Port_j_m with its table. A
            ' pair with no matching child writes nothing.
            For j = 1 To ports
                For i = 1 To ports
                    If j = i Then
                        'Selbstlink
                        string_tmp_child = "G" & j & i & "  Ausgang" & j & j & "    Eingang" & j & i
                        For Each Node_tmp In Knoten_zum_Speichern.Nodes
                            Node_string_tmp = Split(Replace(Node_tmp.Text, "Y", ""), ",")
                            If Node_string_tmp(0) = j And Node_string_tmp(1) = i Then
                                ' A diagonal entry is controlled by the voltage across its own
                                ' port.
                                Port_p_Texbox_Child = " FREQ {V(Port_" & j & "_p,Port_" & i & "_m)}="
                                Txt_tmp.AppendText("G" & j & i & " Port_" & j & "_p" & " Port_" & j & "_m" & Port_p_Texbox_Child & vbCrLf)
                                'daten Array speichern
                                For n = 0 To UBound(Node_tmp.x_data_Node)
                                    'nur Daten zwischen Startfrequenz und Stopfrequenz übertragen
                                    If Node_tmp.x_data_Node(n) >= fstart And Node_tmp.x_data_Node(n) <= fstop Then
                                        ' Points outside fstart..fstop are skipped. The frequency
                                        ' is multiplied by 1,000,000, and the phase is written as
                                        ' stored, without the unwrapping that the S branch
                                        ' applies.
                                        Txt_tmp.AppendText("+ ( " & Node_tmp.x_data_Node(n) * 1000000 & " , " & Node_tmp.y_data_Node_MAG_LOG(n) & " , " & Node_tmp.y_data_Node_Phase(n) & ")" & vbCrLf)
                                    End If
                                Next n
                                'FFt parameter einsetzen wenn was dasteht
                                If Container_S_Parameter.ComboBox1_nfft.Text <> "none" Then
                                    ' Each option line is added only when its combo box or
                                    ' validated value is not "none".
                                    Txt_tmp.AppendText("+ nfft=" & Container_S_Parameter.ComboBox1_nfft.Text & vbCrLf)
                                End If
                                If string_tmp <> "none" Then
                                    Txt_tmp.AppendText("+ window=" & string_tmp & vbCrLf)
                                End If
                                If string_tmp_2 <> "none" Then
                                    Txt_tmp.AppendText("+ mtol=" & string_tmp_2 & vbCrLf)
                                End If
                            End If
                        Next Node_tmp

                    Else
                        'normaler Link
                        string_tmp_child = "G" & j & i & "  Ausgang" & j & j & "    Eingang" & i & i
                        For Each Node_tmp In Knoten_zum_Speichern.Nodes
                            Node_string_tmp = Split(Replace(Node_tmp.Text, "Y", ""), ",")
                            If Node_string_tmp(0) = j And Node_string_tmp(1) = i Then
                                ' An off-diagonal entry (j,i) is controlled by the voltage across
                                ' port i, while the source itself sits on port j.
                                Port_p_Texbox_Child = " FREQ {V(Port_" & i & "_p,Port_" & i & "_m)}="
                                'Daten
                                Txt_tmp.AppendText("G" & j & i & " Port_" & j & "_p" & " Port_" & j & "_m" & Port_p_Texbox_Child & vbCrLf)
                                'daten Array speichern
                                For n = 0 To UBound(Node_tmp.x_data_Node)
                                    'nur Daten zwischen Startfrequenz und Stopfrequenz übertragen
                                    If Node_tmp.x_data_Node(n) >= fstart And Node_tmp.x_data_Node(n) <= fstop Then
                                        Txt_tmp.AppendText("+ ( " & Node_tmp.x_data_Node(n) * 1000000 & " , " & Node_tmp.y_data_Node_MAG_LOG(n) & " , " & Node_tmp.y_data_Node_Phase(n) & ")" & vbCrLf)
                                    End If
                                Next n
                                'FFt parameter einsetzen wenn was dasteht
                                If Container_S_Parameter.ComboBox1_nfft.Text <> "none" Then
                                    Txt_tmp.AppendText("+ nfft=" & Container_S_Parameter.ComboBox1_nfft.Text & vbCrLf)
                                End If
                                If string_tmp <> "none" Then
                                    Txt_tmp.AppendText("+ window=" & string_tmp & vbCrLf)
                                End If
                                If string_tmp_2 <> "none" Then
                                    Txt_tmp.AppendText("+ mtol=" & string_tmp_2 & vbCrLf)
                                End If
                            End If
                        Next Node_tmp

                    End If
                Next i
            Next j
            ' The library text is saved to Pfad first; the symbol text then reuses Txt_tmp.
            Txt_tmp.AppendText(".ends" & vbCrLf)
            speicher_TxTBox_in_Datei(Pfad, Txt_tmp)
            System.Threading.Thread.Sleep(250)

        Else
            'alle S Parmeter Daten


            Dim Port_p_info(0) As String
            Dim Port_m_info(0) As String

            'bestimme anzahl Punkte max
            Dim punkte_max_anzahl As Integer = UBound(CType(Knoten_zum_Speichern.Nodes.Item(0), My_S_Parameter_Node).x_data_Node)
            ports = Math.Sqrt(Knoten_zum_Speichern.GetNodeCount(False))
            If ports = -1 Then Exit Sub

            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "colect S data.."
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Refresh()
            Dim gesamt_Daten_array(1, Knoten_zum_Speichern.GetNodeCount(False)) As String
            For n = 0 To Knoten_zum_Speichern.GetNodeCount(False) - 1
                gesamt_Daten_array(0, n) = Knoten_zum_Speichern.Nodes.Item(n).Text
                Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "colect data : " & Knoten_zum_Speichern.Nodes.Item(n).Text
                Container_S_Parameter.ProgressBar_S_Parameter.Maximum = punkte_max_anzahl + 10
                For i = 0 To punkte_max_anzahl
                    My.Application.DoEvents()
                    Container_S_Parameter.ProgressBar_S_Parameter.Value = i
                    gesamt_Daten_array(1, n) = gesamt_Daten_array(1, n) & (CType(Knoten_zum_Speichern.Nodes.Item(n), My_S_Parameter_Node).x_data_Node(i)) & " " & (CType(Knoten_zum_Speichern.Nodes.Item(n), My_S_Parameter_Node).y_data_Node_MAG_LOG(i)) & " " & (CType(Knoten_zum_Speichern.Nodes.Item(n), My_S_Parameter_Node).y_data_Node_Phase(i)) & " "
                Next
            Next

            'für spice netliste
            Dim Ports_array As String() = Erzeuge_E_Quellen_Matrix(ports)

            Txt_tmp.Clear()
            'SUBCKT Anlegen

            Dim Textbox_Header As String
            Textbox_Header = ".SUBCKT" & " " & nur_FileName_ohne_Extension(nur_FileName(Pfad))
            Dim string_Modell_Header_PORT As String
            For k = 1 To ports
                string_Modell_Header_PORT = " Port_" & k & "_p" & " Port_" & k & "_m"
                Textbox_Header = Textbox_Header & string_Modell_Header_PORT
            Next k
            Txt_tmp.AppendText(Textbox_Header & vbCrLf)

            For n = 1 To ports
                ' Each port gets a −50 resistor from Port_n_p to _p_nach50R and a 100 resistor
                ' from there to _p_nach100R. The E sources are stacked from _p_nach100R, and their
                ' control voltage is taken at _p_nach50R.
                Txt_tmp.AppendText("R" & n & "in50 " & "Port_" & n & "_p" & " Port_" & n & "_p_nach50R" & " -50" & vbCrLf)
                Txt_tmp.AppendText("R" & n & "in100 " & " Port_" & n & "_p_nach50R" & " Port_" & n & "_p_nach100R" & " 100" & vbCrLf)
            Next n
            Dim pp As Integer
            pp = 1
            Dim Port_p_info_neu(ports) As String
            Dim Port_m_info_neu(ports) As String
            Dim Port_p_Texbox_Child As String
            Dim Port_m_Texbox_Child As String

            'Auslesen Ports aus Daten_array und Schreiben textbox_voll
            Dim pp_1 As Integer
            Dim pp_1_m As Integer
            Dim texbox_child_port As String

            'bestimmung welcher E-Quelle in welchen Knoten verbunden werden muss für Info textbox

            Dim Daten_String_TAG As String = ""
            Dim string_tmp_child As String
            For i = 0 To UBound(Ports_array)

                'For jeden Graph eine E-Quelle mit den passenden parametern eintragen
                Dim string_tmp_array As Object = Split(Ports_array(i), ",")
                Dim child_Port_1 As Integer = string_tmp_array(0)
                Dim child_Port_4 As Integer = string_tmp_array(1)
                Dim Anzahl_wiederholung_graph As Integer
                Anzahl_wiederholung_graph = UBound(Ports_array) - ports
                Port_m_Texbox_Child = ""
                Port_p_Texbox_Child = ""
                texbox_child_port = ""
                ' The first ports entries are the diagonal pairs k,k, in port order. Each one
                ' starts the chain for port k at Port_k_p_nach100R and ends at node Nk1_1, or at
                ' Port_k_m when there is only one port. Because the order is fixed,
                ' Port_p_info_neu and Port_m_info_neu end up indexed by port number.
                If i <= ports - 1 Then
                    'normale Eingangsports oder Bezeichunung aus String string_tmp_array(0) In1 bis ...
                    Port_p_Texbox_Child = " Port_" & (child_Port_1) & "_p_nach100R"
                    Port_m_Texbox_Child = " Port_" & (child_Port_1) & "_m"
                    'aufbau Info Textbox_voll
                    Port_p_info_neu(i + 1) = "Port_" & (child_Port_1) & "_p_nach50R"
                    Port_m_info_neu(i + 1) = "Port_" & (child_Port_1) & "_m"

                    If ports = 1 Then
                        Port_m_Texbox_Child = " Port_" & (child_Port_1) & "_m"
                    Else
                        Port_m_Texbox_Child = " N" & (child_Port_1) & pp & "_1"
                    End If
                    texbox_child_port = " FREQ {V(" & Port_p_info_neu(i + 1) & "," & Port_m_info_neu(i + 1) & ")}="
                    Txt_tmp.AppendText("E" & (child_Port_1) & (child_Port_4) & Port_p_Texbox_Child & Port_m_Texbox_Child & texbox_child_port & vbCrLf)
                    'daten Array speichern
                    Dim child_tag_string_array
                    Dim child_tag_string_1 As Integer
                    Dim child_tag_string_4 As Integer
                    Dim n As Integer
                    ' Finds the column whose node text, with "S" removed, splits into the current
                    ' pair; n is then used as the column index for the data string.
                    For n = 0 To UBound(gesamt_Daten_array, 2)
                        child_tag_string_array = Split(Replace(gesamt_Daten_array(0, n), "S", ""), ",")
                        child_tag_string_1 = child_tag_string_array(0)
                        child_tag_string_4 = child_tag_string_array(1)
                        If child_tag_string_1 = child_Port_1 And child_tag_string_4 = child_Port_4 Then
                            Exit For
                        End If
                    Next n

                    ' Data lines come from Daten_Punkte_der_E_Quelle, which applies the frequency
                    ' window and unwraps the phase.
                    Txt_tmp.AppendText(Daten_Punkte_der_E_Quelle(gesamt_Daten_array(1, n), fstart, fstop))
                    'FFt parameter einsetzen wenn was dasteht
                    If Container_S_Parameter.ComboBox1_nfft.Text <> "none" Then
                        Txt_tmp.AppendText("+ nfft=" & Container_S_Parameter.ComboBox1_nfft.Text & vbCrLf)
                    End If
                    If string_tmp <> "none" Then
                        Txt_tmp.AppendText("+ window=" & string_tmp & vbCrLf)
                    End If
                    If string_tmp_2 <> "none" Then
                        Txt_tmp.AppendText("+ mtol=" & string_tmp_2 & vbCrLf)
                    End If
                End If
                'result if 
                If pp > 1 Then
                    'die restlichen Ports verbinden
                    Port_p_Texbox_Child = " N" & child_Port_1 & (pp - 1) & "_1"
                    ' Entries in the last group close the chain on Port_k_m; earlier groups end on
                    ' the next intermediate node.
                    If i <= UBound(Ports_array) - ports Then
                        Port_m_Texbox_Child = " N" & child_Port_1 & pp & "_1"
                    Else
                        Port_m_Texbox_Child = " Port_" & child_Port_1 & "_m"
                    End If

                    ' The controlling voltage is taken across port child_Port_4, from its
                    ' _p_nach50R node to its _m node, as recorded by the diagonal entries.
                    texbox_child_port = " FREQ {V(" & Port_p_info_neu(child_Port_4) & "," & Port_m_info_neu(child_Port_4) & ")}="
                    Txt_tmp.AppendText("E" & (child_Port_1) & (child_Port_4) & Port_p_Texbox_Child & Port_m_Texbox_Child & texbox_child_port & vbCrLf)
                    'daten Array speichern
                    Dim child_tag_string_array
                    Dim child_tag_string_1 As Integer
                    Dim child_tag_string_4 As Integer
                    Dim n As Integer
                    For n = 0 To UBound(gesamt_Daten_array, 2)
                        child_tag_string_array = Split(Replace(gesamt_Daten_array(0, n), "S", ""), ",")
                        child_tag_string_1 = child_tag_string_array(0)
                        child_tag_string_4 = child_tag_string_array(1)
                        If child_tag_string_1 = child_Port_1 And child_tag_string_4 = child_Port_4 Then
                            Exit For
                        End If
                    Next n

                    Txt_tmp.AppendText(Daten_Punkte_der_E_Quelle(gesamt_Daten_array(1, n), fstart, fstop))
                    'FFt parameter einsetzen wenn was dasteht
                    If Container_S_Parameter.ComboBox1_nfft.Text <> "none" Then
                        Txt_tmp.AppendText("+ nfft=" & Container_S_Parameter.ComboBox1_nfft.Text & vbCrLf)
                    End If
                    If string_tmp <> "none" Then
                        Txt_tmp.AppendText("+ window=" & string_tmp & vbCrLf)
                    End If
                    If string_tmp_2 <> "none" Then
                        Txt_tmp.AppendText("+ mtol=" & string_tmp_2 & vbCrLf)
                    End If
                End If
                'Portnummervariable hochzählen, da ja die Eingangs und Ausgangsports durchnummeriert werden
                If (i + 1) Mod ports = 0 Then
                    pp += 1
                End If
            Next i
            Txt_tmp.AppendText(".ends" & vbCrLf)
            speicher_TxTBox_in_Datei(Pfad, Txt_tmp)
            System.Threading.Thread.Sleep(250)

        End If

        'asy file schreiben
        Txt_tmp.Clear()
        Txt_tmp.AppendText("Version 4" & vbCrLf)
        Txt_tmp.AppendText("SymbolType BLOCK" & vbCrLf)
        ' The rectangle grows by 80 per extra port: 3 ports give -160 -40 160 200, and the pins
        ' sit at y = 0, 80 and 160.
        Txt_tmp.AppendText("RECTANGLE Normal -160 -40 160 " & 80 * (ports - 1) + 40 & vbCrLf)
        Txt_tmp.AppendText("WINDOW 3 4 -60 Center 2" & vbCrLf)
        Txt_tmp.AppendText("SYMATTR Prefix X" & vbCrLf)
        Txt_tmp.AppendText("SYMATTR Value " & nur_FileName_ohne_Extension(Pfad) & vbCrLf)
        Txt_tmp.AppendText("SYMATTR ModelFile " & nur_FileName_ohne_Extension(Pfad) & ".lib" & vbCrLf)
        Dim spice_order As Integer = 1
        ' Port i gets SpiceOrder 2i−1 on its left (p) pin and 2i on its right (m) pin, in the same
        ' order as the .SUBCKT header.
        For i = 1 To ports
            Txt_tmp.AppendText("PIN -160 " & 80 * (i - 1) & " LEFT 8" & vbCrLf)
            Txt_tmp.AppendText("PINATTR PinName " & "Port_" & i & "_p" & vbCrLf)
            Txt_tmp.AppendText("PINATTR SpiceOrder " & spice_order & vbCrLf)
            spice_order += 1
            Txt_tmp.AppendText("PIN 160 " & 80 * (i - 1) & " RIGHT 8" & vbCrLf)
            Txt_tmp.AppendText("PINATTR PinName " & "Port_" & i & "_m" & vbCrLf)
            Txt_tmp.AppendText("PINATTR SpiceOrder " & spice_order & vbCrLf)
            spice_order += 1
        Next i

        Dim string_liste_tj As String = ""
        Dim x1, x2, y1, y2 As Integer
        string_liste_tj = "-32 -22 -38 -22"
        Container_S_Parameter.zerlege_Line_aus_Asy_in_x_y(string_liste_tj, x1, x2, y1, y2)
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        string_liste_tj = "-32 -22 -32 0"
        Container_S_Parameter.zerlege_Line_aus_Asy_in_x_y(string_liste_tj, x1, x2, y1, y2)
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        string_liste_tj = "-32 0 -26 -32"
        Container_S_Parameter.zerlege_Line_aus_Asy_in_x_y(string_liste_tj, x1, x2, y1, y2)
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        string_liste_tj = "-26 -32 16 -32"
        Container_S_Parameter.zerlege_Line_aus_Asy_in_x_y(string_liste_tj, x1, x2, y1, y2)
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)


        string_liste_tj = "0 -16 0 -24"
        Container_S_Parameter.zerlege_Line_aus_Asy_in_x_y(string_liste_tj, x1, x2, y1, y2)
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        string_liste_tj = "0 24 0 16"
        Container_S_Parameter.zerlege_Line_aus_Asy_in_x_y(string_liste_tj, x1, x2, y1, y2)
        Txt_tmp.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)
        string_liste_tj = "16 16 -16 -16"
        Container_S_Parameter.zerlege_Line_aus_Asy_in_x_y(string_liste_tj, x1, x2, y1, y2)
        Txt_tmp.AppendText("CIRCLE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbCrLf)

        ' The tag picks the small glyph drawn inside the circle: two lines for "S", three lines
        ' otherwise.
        If Knoten_zum_Speichern.Tag = "S" Then
            Txt_tmp.AppendText("LINE Normal 0 10 -7 -8" & vbCrLf)
            Txt_tmp.AppendText("LINE Normal 7 -8 0 10" & vbCrLf)
        Else
            Txt_tmp.AppendText("LINE Normal 0 10 0 -10" & vbCrLf)
            Txt_tmp.AppendText("LINE Normal 0 10 6 0" & vbCrLf)
            Txt_tmp.AppendText("LINE Normal 0 10 -6 0" & vbCrLf)
        End If
        Dim Pfad_asy As String = (Replace(Pfad, Mid(Pfad, InStrRev(Pfad, "\") + 1), "")) & (nur_FileName(Pfad)) & ".asy"
        ' The symbol is saved next to the library, under the same name with the extension changed
        ' to .asy.
        speicher_TxTBox_in_Datei(System.IO.Path.ChangeExtension(Pfad, ".asy"), Txt_tmp)
        Txt_tmp.Clear()


        Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "save end.."
        Container_S_Parameter.lbl_Fortschritt_S_Parameter.Refresh()
        System.Threading.Thread.Sleep(50)
        Container_S_Parameter.ProgressBar_S_Parameter.Visible = False
        Container_S_Parameter.lbl_Fortschritt_S_Parameter.Visible = False
    End Sub

    ''' <summary>
    ''' Parses "f mag phase f mag phase …" groups of three and emits "+ ( f·1e6 , mag , phase )"
    ''' lines for frequencies inside fstart..fstop. The phase is unwrapped so that jumps of more
    ''' than 180° between kept points become continuous.
    ''' </summary>
    Public Function Daten_Punkte_der_E_Quelle(ByVal Daten_String_TAG As String, ByVal fstart As Double, ByVal fstop As Double) As String
        Dim rtn As String = ""
        Dim phase_tmp As Double
        Dim Phase_verschiebung As Double = 0
        Dim phase_tmp_alt As Double = 0
        Dim diff_phase As Double
        Daten_String_TAG = Trim(Daten_String_TAG)
        ' The string is trimmed first, because a trailing space would otherwise add an empty last
        ' piece. Fields must be separated by exactly one space, or the groups of three slip out of
        ' step.
        Dim string_tmp_child As Object = Split(Daten_String_TAG, " ")
        For i = 0 To UBound(string_tmp_child) Step 3
            ' Points outside the window are skipped completely and do not update phase_tmp_alt, so
            ' unwrapping compares only kept points.
            If fstart <= string_tmp_child(i) And fstop >= string_tmp_child(i) Then
                phase_tmp = string_tmp_child(i + 2)
                ' Example: kept phases 170 then −170 differ by −340. The offset becomes −360·(−1)
                ' = +360, so −170 is written as 190. The reference starts at 0, so the first kept
                ' point is compared against 0.
                If Math.Abs(phase_tmp - phase_tmp_alt) > 180 Then
                    Phase_verschiebung -= 360 * Math.Sign(phase_tmp - phase_tmp_alt)
                End If
                phase_tmp_alt = phase_tmp
                diff_phase = phase_tmp + Phase_verschiebung
                rtn = rtn & "+ ( " & string_tmp_child(i) * 1000000 & " , " & string_tmp_child(i + 1) & " , " & CStr(diff_phase) & ")" & vbCrLf
            End If
        Next i
        Return rtn
    End Function

    ''' <summary>
    ''' Counts log lines that contain "WARNING:" and lines that contain "Error:", and returns
    ''' "warnings,errors". A missing file gives "-1,-1", and an empty file gives "0,0".
    ''' </summary>
    Public Function öffne_Log_File_und_suche_alle_Warning_und_Error(ByVal file As String) As String
        Dim rtn As String = ""
        Dim Warning_anzahl As Integer = 0
        Dim Error_anzahl As Integer = 0
        If Not ist_File_vorhanden(file) Then
            rtn = "-1,-1"
            Return rtn
        End If

        Dim liste(0) As String
        Dim Sr As New StreamReader(file)
        Dim temp_array(0) As String
        'comment also einlesen
        While Sr.Peek <> -1
            liste(UBound(liste)) = Sr.ReadLine
            ReDim Preserve liste(UBound(liste) + 1)
        End While
        ReDim Preserve liste(UBound(liste) - 1)

        Sr.Close()
        Sr.Dispose()

        Dim label_error As Integer = 0
        Dim label_warning As Integer = 0
        'nun nach allen Warning und Error Messages suchen
        For i_c = 0 To UBound(liste)
            My.Application.DoEvents()
            ' The two markers are checked separately, so a line that contains both adds to both
            ' counts, and several hits on one line still count once.
            If InStr(liste(i_c), "Error:") <> 0 Then
                label_error += 1
            End If
            If InStr(liste(i_c), "WARNING:") <> 0 Then
                label_warning += 1
            End If
        Next

        rtn = label_warning.ToString & "," & label_error.ToString


        Return rtn
    End Function
    ''' <summary>
    ''' Removes everything up to the last "\" or "/" and then everything from the last "."; for
    ''' example "C:\data\filter.lib" gives "filter". A path with no separator has an empty prefix,
    ''' and only the extension is removed. The result is returned through the function name, so rtn
    ''' is never returned.
    ''' </summary>
    Public Function nur_FileName_ohne_Extension(ByVal spath As String) As String
        Dim rtn As String = ""
        Dim ausgabe_path As String
        Dim FindIndex As Integer
        FindIndex = Math.Max(InStrRev(spath, "\"), InStrRev(spath, "/"))
        ausgabe_path = spath.Substring(0, FindIndex)
        nur_FileName_ohne_Extension = Replace(spath, ausgabe_path, "")
        If InStr(nur_FileName_ohne_Extension, ".") > 0 Then
            ' Replace removes every occurrence of the cut-off suffix text from the name, not just
            ' the one at the end.
            nur_FileName_ohne_Extension = Replace(nur_FileName_ohne_Extension, Mid(nur_FileName_ohne_Extension, InStrRev(nur_FileName_ohne_Extension, ".")), "")
        End If
    End Function


    ''' <summary>
    ''' Builds a square 0/1 matrix with P(P+1)/2 rows and columns for P ports. Example, P = 2,
    ''' labels "0,1", "0,2", "1,2": row 0 = 1 0 1, row 1 = 0 1 1, row 2 = 1 1 0, where row 2 is the
    ''' XOR of rows 0 and 1.
    ''' </summary>
    Public Function Berechne_Lösungs_Vektor(ByVal Portanzahl As Integer) As Array
        Dim n As Integer
        Dim Anzahl_imp As Integer
        ' For P = 3 this gives n = 6, so indices run from 0 to 5.
        n = CInt((Portanzahl ^ 2 + Portanzahl) / 2)
        Anzahl_imp = n - 1

        Dim LO_A_Array_tmp(Anzahl_imp, Anzahl_imp) As Integer
        Dim string_tmp(Anzahl_imp) As String
        Dim x_1 As Integer
        Dim x_4 As Integer
        Dim n_ As Integer
        Dim tmp_array As Object
        n_ = 0
        For i = 0 To Anzahl_imp
            For j = 0 To Anzahl_imp
                LO_A_Array_tmp(j, i) = 0
            Next j
        Next i
        ' The first P labels "0,x" stand for port-to-ground; the pairs x1<x4 follow in the order
        ' 1,2 1,3 … 2,3.
        For x = 1 To Portanzahl
            string_tmp(n_) = "0," & x
            n_ += 1
        Next
        For x_1 = 1 To Portanzahl
            For x_4 = x_1 To Portanzahl
                If Not x_1 = x_4 Then
                    string_tmp(n_) = x_1 & "," & x_4
                    n_ += 1
                End If
            Next x_4
        Next x_1
        'Lösungsmatrix erzeugen
        For i = 0 To UBound(string_tmp)
            tmp_array = Split(string_tmp(i), ",")
            x_1 = tmp_array(0)
            x_4 = tmp_array(1)
            ' Each of the first P columns gets a single 1 on the diagonal; the j and k loops only
            ' repeat that same assignment.
            If i <= Portanzahl - 1 Then
                For j = 1 To Portanzahl
                    For k = j To Portanzahl
                        If x_1 = 0 Then
                            LO_A_Array_tmp(x_4 - 1, x_4 - 1) = 1
                        End If
                    Next k
                Next j
            End If
        Next i
        ' Each pair column gets 1 in the rows of both of its ports.
        For i = Portanzahl To UBound(string_tmp)
            tmp_array = Split(string_tmp(i), ",")
            x_1 = tmp_array(0)
            x_4 = tmp_array(1)
            LO_A_Array_tmp(x_1 - 1, i) = 1
            LO_A_Array_tmp(x_4 - 1, i) = 1
        Next i
        Dim n_tmp As Integer
        Dim i_tmp As Integer
        Dim j_tmp As Integer
        ' In every column, rows P and up are overwritten with the XOR of rows j and k, for j<k in
        ' the same order as the pair labels.
        For n_tmp = 0 To UBound(string_tmp)
            i_tmp = Portanzahl
            For j_tmp = 0 To Portanzahl - 1
                For k = j_tmp To Portanzahl - 1
                    If j_tmp <> k Then
                        LO_A_Array_tmp(i_tmp, n_tmp) = LO_A_Array_tmp(j_tmp, n_tmp) Xor LO_A_Array_tmp(k, n_tmp)
                        i_tmp += 1
                    End If
                Next k
            Next j_tmp
        Next n_tmp
        'Übergabe des Ergebnis Arrays an Aufrufer
        Berechne_Lösungs_Vektor = LO_A_Array_tmp


    End Function


    ''' <summary>
    ''' Returns an Integer array one larger in each dimension, with the input copied to indices
    ''' starting at 1. Row 0 and column 0 stay 0, which gives the 1-based layout that
    ''' invertiere_Matrix reads.
    ''' </summary>
    Public Function schiebe_Array_um_eins(ByVal Array_index_plus_eins As Array) As Array
        Dim i As Integer
        Dim j As Integer
        Dim Array_index_neu(UBound(Array_index_plus_eins, 1) + 1, UBound(Array_index_plus_eins, 2) + 1) As Integer

        For i = 0 To UBound(Array_index_plus_eins, 1)
            For j = 0 To UBound(Array_index_plus_eins, 2)
                Array_index_neu(i + 1, j + 1) = Array_index_plus_eins(i, j)
            Next j
        Next i
        'Übergabe des neuen Inhalts
        schiebe_Array_um_eins = Array_index_neu

    End Function
    ''' <summary>
    ''' Gauss-Jordan inversion on the augmented matrix [A | I], using indices 1..dimension only, so
    ''' index 0 of the input is ignored. It returns the inverse in columns 1..dimension. A runtime
    ''' error goes to mError, which shows a message and returns Nothing.
    ''' </summary>
    Public Function invertiere_Matrix(ByVal Matrix_A As Object) As Array
        Dim x As Object
        Dim diviso As Object
        Dim ip As Object
        Dim div As Object
        Dim factor As Object
        Dim Matrix_Ainv(,) As Object
        Dim n_max(,) As Object

        On Error GoTo mError
        ip = 0
        For j = 1 To UBound(Matrix_A, 1)
            diviso = Matrix_A(j, j)
        Next j

        Dim dimension As Object = UBound(Matrix_A, 1)
        Dim dimension_y As Object = UBound(Matrix_A, 1)
        ' Columns 1..dimension hold A and columns dimension+1..2·dimension hold the identity
        ' matrix, which becomes the inverse.
        ReDim Matrix_Ainv(dimension, 2 * dimension)
        ReDim n_max(dimension, dimension)

        'Matrix [A] und Einheitsmatrix [I] für Berechnung der Inverse erstellen
        For j = 1 To dimension
            For l = 1 To dimension
                Matrix_Ainv(l, j) = Matrix_A(l, j)
            Next
        Next
        For j = 1 To dimension
            For l = 1 To dimension
                If (j = l) Then
                    Matrix_Ainv(l, j + dimension) = 1
                Else
                    Matrix_Ainv(l, j + dimension) = 0
                End If
            Next
        Next

        'Elimination nach Gauss-Jordan
        For j = 1 To dimension
            ' When the pivot is zero, the row is swapped with the first row at or below it that
            ' has a nonzero entry in this column. If there is none, ip keeps its previous value.
            If (Matrix_Ainv(j, j) = 0) Then
                For x = j To dimension
                    If (Matrix_Ainv(x, j) <> 0) Then
                        ip = x
                        Exit For
                    End If
                Next
                For l = j To (2 * dimension)
                    diviso = Matrix_Ainv(j, l)
                    Matrix_Ainv(j, l) = Matrix_Ainv(ip, l)
                    Matrix_Ainv(ip, l) = diviso
                Next
            End If
            div = Matrix_Ainv(j, j)

            ' Dividing the pivot row by the pivot makes the diagonal element 1 before the other
            ' rows are eliminated.
            For l = 1 To (2 * dimension)
                Matrix_Ainv(j, l) = Matrix_Ainv(j, l) / div
            Next
            ' Every other row is eliminated. The loop variable is moved past the pivot row to skip
            ' it, and it stops when the pivot is the last row.
            For x = 1 To dimension
                If (x = j And x = dimension_y) Then
                    Exit For
                ElseIf (x = j And x < dimension_y) Then
                    x = x + 1
                End If
                If (Matrix_Ainv(x, j) <> 0) Then
                    factor = Matrix_Ainv(x, j) / Matrix_Ainv(j, j)
                    For l = j To (2 * dimension)
                        Matrix_Ainv(x, l) = Matrix_Ainv(x, l) - Matrix_Ainv(j, l) * factor
                    Next
                End If
            Next
        Next

        'Inverse übertragen
        For x = 1 To dimension
            For l = 1 To dimension
                Matrix_Ainv(x, l) = Matrix_Ainv(x, l + dimension)
            Next
        Next

        ' ReDim Preserve can shrink only the last dimension, which is why the inverse is first
        ' copied into the left half.
        ReDim Preserve Matrix_Ainv(dimension, dimension)
        invertiere_Matrix = Matrix_Ainv
        Exit Function

mError:
        Call MsgBox("An error occured during the calculation process. Determinant of Matrix [A] is probably equal to zero.", vbCritical)
        Exit Function
    End Function
    ''' <summary>
    ''' Multiplies the 1-based complex matrix by the conductance vector, with entries given as "aib"
    ''' strings. Entry n is the sum over i of inv(n,i)·Leitwerte(i). Index 0 of the result is never
    ''' set.
    ''' </summary>
    Public Function Berechne_LösungsMatrix_für_Y(ByVal inv_Lösungsvektor As Array, ByVal Leitwerte_für_einen_Datenpunkt As Array) As Array
        Dim Strömzähler_für_einen_Datenpunkt() As String
        ReDim Strömzähler_für_einen_Datenpunkt(UBound(Leitwerte_für_einen_Datenpunkt))
        Dim j As Integer
        Dim i As Integer
        For n = 1 To UBound(inv_Lösungsvektor)
            Strömzähler_für_einen_Datenpunkt(n) = ("0i0")
            For i = 1 To UBound(inv_Lösungsvektor)
                Dim temp_double As String
                temp_double = mul_complex(inv_Lösungsvektor(n, i), Leitwerte_für_einen_Datenpunkt(i))
                Strömzähler_für_einen_Datenpunkt(n) = add_complex(Strömzähler_für_einen_Datenpunkt(n), temp_double)
            Next i
        Next n
        Berechne_LösungsMatrix_für_Y = Strömzähler_für_einen_Datenpunkt
    End Function
    ''' <summary>
    ''' Keeps F(i) only when the relative gap to the next point, (F(i+1)−F(i))/(F(i+1)+F(i)),
    ''' exceeds toleranz. Example: 100, 101, 200 with toleranz 0.01 gives 1/201 ≈ 0.005, so 100 is
    ''' dropped, and 99/301 ≈ 0.33, so 101 is kept; the result is [101].
    ''' </summary>
    Public Function Filter_die_gefundenen_Frequenzpunkte(ByVal F_PKT As Array, ByVal toleranz As Double) As Array
        'löscht doppelten Frequenzpunkte aus dem Array wenn zwei Aufeinanderfolgende Punkt näher zusammen liegen, als der tolranzparameter
        'benutzt neuen Frequenzpunkte m einem 1-Dim Array
        Dim Frequenz_auswertungs_pkt(0) As Double
        For i = 0 To UBound(F_PKT) - 1
            ' The last point is never copied, because it has no successor. A zero or negative gap
            ' is dropped whenever toleranz is 0 or more. An empty result is a zero-length array.
            If ((F_PKT(i + 1) - F_PKT(i)) / (F_PKT(i + 1) + F_PKT(i))) > toleranz Then
                'übertrage nur korrekte Punkte
                Frequenz_auswertungs_pkt(UBound(Frequenz_auswertungs_pkt)) = F_PKT(i)
                ReDim Preserve Frequenz_auswertungs_pkt(UBound(Frequenz_auswertungs_pkt) + 1)
            End If
        Next

        ReDim Preserve Frequenz_auswertungs_pkt(UBound(Frequenz_auswertungs_pkt) - 1)
        Return Frequenz_auswertungs_pkt

    End Function

    ''' <summary>
    ''' Filters key presses for a numeric text box. A comma is turned into a period first, so it
    ''' then passes as a period. A minus sign is refused once the text already holds one. Digits,
    ''' backspace (8) and period (46) pass, and every other key is suppressed by setting Handled.
    ''' </summary>
    Public Sub Eingabe_in_Text_Box_nur_Zahlen(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal T_Box As TextBox)
        Dim zahl As Integer
        Dim txt As TextBox = T_Box
        If (e.KeyChar = ",") Then e.KeyChar = "."

        zahl = Asc(e.KeyChar)


        If zahl = &H2D Then
            If (InStr(txt.Text, "-") <> 0) Then
                e.Handled = True
            End If

        ElseIf (zahl < &H30) OrElse (zahl > &H39) Then
            Select Case zahl

                Case 8, 46
                    'Backspace und Punkt zulassen

                Case Else

                    ' Alle anderen Eingaben unterdrücken
                    e.Handled = True

            End Select

        End If
        txt = Nothing

    End Sub

End Module
