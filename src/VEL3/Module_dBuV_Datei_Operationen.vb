' Reads measurement text files and setting files for the dBuV views and turns them into numeric
' arrays, control values and shared style tables. ermittle_txt_Zeit_file_format inspects the lines
' returned by oeffne_zeit_signal and packs its findings into one comma-separated string: format
' name, first data line, separator code, last line and more. erstelle_Zeit_Arrays_für_TreeNode and
' erstelle_Zeit_Array_aus_Audio_Export take a line array with such start, end and separator values
' and build time/value arrays. The long-running routines show progress on Container_dBuV's label
' and progress bar, and they report problems through its message list. The ini loaders read from
' the ini folder under the startup path and write straight into form controls or module-level
' arrays; the three colour loaders rewrite their file with a generated palette when it is missing
' or short, then read it back.
Imports VEL3_decomp
Imports System.Threading
Imports VEL3.Container_dBuV
Imports VEL3.Class_my_ListView
Imports VEL3.Class_my_Split_Container
Imports System.IO

Module Module_dBuV_Datei_Operationen
    ''' <summary>
    ''' Returns True when a Double array with lese_bis_Index - lese_ab_Index + 1 elements cannot be
    ''' created or written, and False when it can. The test is done twice, and the first array is
    ''' still referenced while the second is allocated, so both must fit in memory at the same time.
    ''' Any exception counts, including an index error on a too-small array, so the result is also
    ''' True when the range holds fewer than two elements.
    ''' </summary>
    Public Function kann_Array_erzeugt_werden(ByVal lese_bis_Index As Integer, ByVal lese_ab_Index As Integer) As Boolean
        Dim out As Boolean
        Dim MyArray_test() As Double

        out = False

        Try
            ' When lese_bis_Index is below lese_ab_Index - 1 the bound is below -1 and ReDim
            ' itself throws; a bound of exactly -1 gives an empty array whose first write throws.
            ReDim MyArray_test(lese_bis_Index - lese_ab_Index)
            ' Writing slot 1 makes a one-element range fail: with lese_ab_Index = lese_bis_Index =
            ' 40 the array has only slot 0, the write to slot 1 throws and the function returns
            ' True. The loop only repeats the same two writes.
            For i = 0 To 1
                MyArray_test(0) = Math.PI
                MyArray_test(1) = Math.PI
            Next
        Catch Err As Exception
            out = True
        End Try

        ' The second allocation runs only after the first succeeded; a failure here also sets the
        ' result to True.
        If (Not out) Then
            Try
                Dim x1() As Double
                ReDim x1(lese_bis_Index - lese_ab_Index)
                For i = 0 To 1
                    x1(0) = Math.PI
                    x1(1) = Math.PI
                Next
            Catch Err As Exception
                out = True
            End Try
        End If

        ' Requests a full collection once the test arrays are no longer needed, so the memory they
        ' took can be reclaimed right away.
        GC.Collect()

        Return out
    End Function

    ''' <summary>
    ''' Returns every line of the file at spath as a String array, or Nothing when reading throws
    ''' for any reason (missing file, no access, bad path); ermittle_txt_Zeit_file_format answers
    ''' Nothing with "error, no data found".
    ''' </summary>
    Public Function oeffne_zeit_signal(ByVal spath As String) As Array
        Dim lines() As String
        Try
            lines = File.ReadAllLines(spath)
        Catch ex As Exception
            lines = Nothing
        End Try

        Return lines
    End Function

    ''' <summary>
    ''' Parses lines lese_ab_Index to lese_bis_Index of myArray into Decimal time and value arrays
    ''' indexed from 0, shifting time so the first sample sits at 0. Format 0 reads delimited
    ''' columns and Format 1 fixed fields 3 and 4; any other Format leaves both arrays unchanged but
    ''' still resets the minima and maxima. ymin/ymax cover the values, while xmin/xmax hold the
    ''' smallest and largest step between neighbouring times: times 0.5, 0.6, 0.8 give X 0, 0.1, 0.3
    ''' and steps 0.1 and 0.2, so xmin = 0.1 and xmax = 0.2.
    ''' </summary>
    Public Sub erstelle_Zeit_Arrays_für_TreeNode(ByRef Format As Integer, ByVal myArray As Array, ByVal lese_ab_Index As Integer, ByRef lese_bis_Index As Integer, ByRef Daten_Trenn_Zeichen As Integer, ByRef Zeit_Daten_X_werte() As Decimal, ByRef Zeit_Daten_Y_werte() As Decimal, ByRef ymin As Decimal, ByRef ymax As Decimal, ByVal Lese_Y_Werte_aus_Spalte As Integer, ByRef xmin As Decimal, ByRef xmax As Decimal)
        Dim x_bar As Decimal
        Dim del_x As Decimal
        ' Separator list used only by Format 1; Format 0 builds its own list that also contains a
        ' space.
        Dim trennzeichens() As String = {";", ",", vbTab}

        Container_dBuV.Label1_dBuV.Visible = True
        Container_dBuV.Label1_dBuV.Text = "bearbeite Zeitdatei, start"

        Container_dBuV.Label1_dBuV.Text = "read time data, start"


        Container_dBuV.ProgressBar1_dBuV.Visible = True

        ' The start values are 1e21 for the minimum and -1e21 for ymax. xmax starts at 1e-21 and
        ' therefore never reports anything below 1e-21.
        ymin = 10 ^ 21
        ymax = -(10 ^ 21)

        xmin = 10 ^ 21
        xmax = 10 ^ -21

        x_bar = 0.0

        If (Format = 0) Then
            ' Both arrays get one slot per line in the range, so line i maps to slot i -
            ' lese_ab_Index. These ReDims run before the first-line check, so an early exit leaves
            ' zero-filled arrays behind.
            ReDim Zeit_Daten_X_werte(lese_bis_Index - lese_ab_Index)
            ReDim Zeit_Daten_Y_werte(lese_bis_Index - lese_ab_Index)
            ' The progress bar counts in line indexes, so its Value can be set to i directly
            ' inside the loop.
            Container_dBuV.ProgressBar1_dBuV.Minimum = lese_ab_Index
            Container_dBuV.ProgressBar1_dBuV.Maximum = lese_bis_Index

            Dim is_numbers As Boolean
            Dim String_splited() As String
            Dim aline As String = myArray(lese_ab_Index)
            Dim trennzeichens_spezial() As String = {";", ",", vbTab, " "}

            is_numbers = True
            ' The caller's separator code is tried first on the first line. If its first field is
            ' not numeric, the line is split on any of semicolon, comma, tab or space with empty
            ' fields dropped. Only when that also fails is the file rejected with message symbol
            ' 5, the label and bar hidden, and the minima and maxima left at their start values.
            String_splited = aline.Split(Chr(Daten_Trenn_Zeichen))
            If Not IsNumeric(String_splited(0)) Then
                String_splited = aline.Split(trennzeichens_spezial, System.StringSplitOptions.RemoveEmptyEntries)
                If Not IsNumeric(String_splited(0)) Then
                    Nachricht_short_text_dBuv = "time signal is not valid.."
                    Nachricht_full_text_dBuv = "error !!!! kein gültiges Zeit- File.."
                    Nachricht_symbol_dBuv = 5
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    Container_dBuV.Label1_dBuV.Visible = False
                    Container_dBuV.ProgressBar1_dBuV.Visible = False
                    Exit Sub
                Else
                    is_numbers = False
                End If
            End If

            ' Caller-separator path: commas inside each field are replaced by dots before CDec.
            If is_numbers Then
                aline = myArray(lese_ab_Index)
                String_splited = aline.Split(Chr(Daten_Trenn_Zeichen))
                ' x_bar is the first time value; subtracting it from every time puts the first
                ' sample at 0.
                x_bar = CDec(String_splited(0))

                For i = lese_ab_Index To lese_bis_Index

                    ' DoEvents lets the window repaint the progress bar and handle input during
                    ' long files, which also means other UI events can run while this Sub is still
                    ' working.
                    My.Application.DoEvents()
                    Container_dBuV.ProgressBar1_dBuV.Value = i

                    aline = myArray(i)
                    ' Leading and trailing spaces and tabs are removed so a padded line does not
                    ' yield an empty first field when split.
                    aline = aline.Trim(" ")
                    aline = aline.Trim(vbTab)

                    String_splited = aline.Split(Chr(Daten_Trenn_Zeichen))

                    Zeit_Daten_X_werte(i - lese_ab_Index) = CDec(Replace(String_splited(0), ",", ".")) - x_bar     '100 * (t1 - t) / (t1 - t0)
                    Zeit_Daten_Y_werte(i - lese_ab_Index) = CDec(Replace(String_splited(Lese_Y_Werte_aus_Spalte), ",", "."))

                    If Zeit_Daten_Y_werte(i - lese_ab_Index) < ymin Then ymin = Zeit_Daten_Y_werte(i - lese_ab_Index)
                    If Zeit_Daten_Y_werte(i - lese_ab_Index) > ymax Then ymax = Zeit_Daten_Y_werte(i - lese_ab_Index)

                    ' The first sample has no predecessor, so steps are measured only from the
                    ' second line on; a single-line range leaves xmin and xmax at their start
                    ' values.
                    If i <> lese_ab_Index Then
                        del_x = Zeit_Daten_X_werte(i - lese_ab_Index) - Zeit_Daten_X_werte(i - lese_ab_Index - 1)
                        If xmin > del_x Then xmin = del_x
                        If xmax < del_x Then xmax = del_x
                    End If


                Next
            Else
                ' Mixed-separator path: any of semicolon, comma, tab or space splits the line and
                ' empty fields are dropped, so runs of blanks count as one separator. No
                ' comma-to-dot replacement is done, since a comma already acts as a separator
                ' here.
                aline = myArray(lese_ab_Index)
                String_splited = aline.Split(trennzeichens_spezial, System.StringSplitOptions.RemoveEmptyEntries)
                x_bar = CDec(String_splited(0))

                For i = lese_ab_Index To lese_bis_Index

                    My.Application.DoEvents()
                    Container_dBuV.ProgressBar1_dBuV.Value = i

                    aline = myArray(i)
                    aline = aline.Trim(" ")
                    aline = aline.Trim(vbTab)

                    String_splited = aline.Split(trennzeichens_spezial, System.StringSplitOptions.RemoveEmptyEntries)

                    Zeit_Daten_X_werte(i - lese_ab_Index) = CDec(String_splited(0)) - x_bar     '100 * (t1 - t) / (t1 - t0)
                    Zeit_Daten_Y_werte(i - lese_ab_Index) = CDec(String_splited(Lese_Y_Werte_aus_Spalte))

                    If Zeit_Daten_Y_werte(i - lese_ab_Index) < ymin Then ymin = Zeit_Daten_Y_werte(i - lese_ab_Index)
                    If Zeit_Daten_Y_werte(i - lese_ab_Index) > ymax Then ymax = Zeit_Daten_Y_werte(i - lese_ab_Index)

                    If i <> lese_ab_Index Then
                        del_x = Zeit_Daten_X_werte(i - lese_ab_Index) - Zeit_Daten_X_werte(i - lese_ab_Index - 1)
                        If xmin > del_x Then xmin = del_x
                        If xmax < del_x Then xmax = del_x
                    End If

                Next

            End If

        End If

        ' Format 1 ignores Daten_Trenn_Zeichen and Lese_Y_Werte_aus_Spalte: lines are split on
        ' semicolon, comma or tab, time is field 3 and the value is field 4. Empty fields are
        ' kept, so consecutive separators still count toward those positions.
        If (Format = 1) Then

            ReDim Zeit_Daten_X_werte(lese_bis_Index - lese_ab_Index)
            ReDim Zeit_Daten_Y_werte(lese_bis_Index - lese_ab_Index)
            Container_dBuV.ProgressBar1_dBuV.Minimum = lese_ab_Index
            Container_dBuV.ProgressBar1_dBuV.Maximum = lese_bis_Index

            Dim Daten() As String = CStr(myArray(lese_ab_Index)).Split(trennzeichens, System.StringSplitOptions.None)
            x_bar = CDec(Daten(3))

            For i = lese_ab_Index To lese_bis_Index

                My.Application.DoEvents()
                Container_dBuV.ProgressBar1_dBuV.Value = i

                Daten = CStr(myArray(i)).Split(trennzeichens, System.StringSplitOptions.None)

                Zeit_Daten_X_werte(i - lese_ab_Index) = CDec(Daten(3)) - x_bar     '100 * (t1 - t) / (t1 - t0)
                Zeit_Daten_Y_werte(i - lese_ab_Index) = CDec(Daten(4))

                If Zeit_Daten_Y_werte(i - lese_ab_Index) < ymin Then ymin = Zeit_Daten_Y_werte(i - lese_ab_Index)
                If Zeit_Daten_Y_werte(i - lese_ab_Index) > ymax Then ymax = Zeit_Daten_Y_werte(i - lese_ab_Index)

                If i <> lese_ab_Index Then
                    del_x = Zeit_Daten_X_werte(i - lese_ab_Index) - Zeit_Daten_X_werte(i - lese_ab_Index - 1)
                    If xmin > del_x Then xmin = del_x
                    If xmax < del_x Then xmax = del_x
                End If


            Next


        End If

        ' The bar is set back to its minimum, and both progress controls are hidden after a 200 ms
        ' pause of the calling thread.
        Container_dBuV.ProgressBar1_dBuV.Value = lese_ab_Index
        Container_dBuV.Label1_dBuV.Text = "bearbeite Zeitdatei, ende"

        Container_dBuV.Label1_dBuV.Text = "read time data, end"
        Thread.Sleep(200)
        Container_dBuV.Label1_dBuV.Visible = False
        Container_dBuV.ProgressBar1_dBuV.Visible = False

        GC.Collect()

        Return
    End Sub

    Public Function ermittle_txt_Zeit_file_format(ByVal myArray As Array) As String
        Dim lese_ab_Index, lese_bis_index As Integer
        Dim Daten_Trenn_Zeichen As Integer
        Dim tmp_splited As Object
        Dim einlese_faktor_tim As Double = 1.0
        Dim einlese_faktor_var2 As Double = 1.0

        Dim einlese_einheit_tim As String = ""

        Dim file_format As String

        Dim tmp2 As String
        Dim test_string As String
        Dim test_zahl1 As Integer
        Dim i As Integer

        test_zahl1 = -1
        tmp2 = ""

        lese_bis_index = 0

        Dim erste_Spalte As String = 0
        Dim varisables_step As String = "no_param_Step"

        ' Assigning to the function name sets the value that Exit Function returns below when
        ' myArray is Nothing.
        ermittle_txt_Zeit_file_format = "error, no data found"

        If (IsNothing(myArray)) Then
            Exit Function
        End If

        ' A first line containing "Freq." (case-sensitive) marks frequency data, which is refused
        ' here.
        If (InStr(myArray(0), "Freq.", CompareMethod.Binary) <> 0) Then
            Return "error, lese ein frequenz signal"
        End If

        file_format = ""
        Daten_Trenn_Zeichen = 0
        lese_bis_index = 0

        ermittle_txt_Zeit_file_format = file_format & "," & test_zahl1 & "," & Daten_Trenn_Zeichen & "," & lese_bis_index

        test_string = myArray(0)

        If (InStr(test_string, "Model,") <> 0) Then
            file_format = "Tektronix Scope"
            Daten_Trenn_Zeichen = Asc(",")

            If (InStr(test_string, ",") <> 0) Then
                tmp_splited = Split(test_string, ",")
                file_format = "Tektronix Scope " & tmp_splited(1)
            End If

            For i = 0 To 50

                test_string = myArray(i)
                If InStr(test_string, ",") <> 0 Then

                    If (InStr(test_string, "Record Length") <> 0) Then
                        tmp_splited = Split(test_string, ",")
                        ' The record length is turned into a last index. A "Record Length,10000"
                        ' line gives 9999. The later "Record Length" check does not subtract one.
                        lese_bis_index = CInt(tmp_splited(1))
                        lese_bis_index = lese_bis_index - 1
                    End If

                    tmp_splited = Split(test_string, ",")
                    If (IsNumeric(tmp_splited(0))) Then
                        Exit For
                    End If
                End If

            Next

            ' The start index is one past the line the scan stopped on: a first numeric line at 15
            ' gives 16. If no numeric line is found, the loop ends with i = 51 and the start
            ' becomes 52.
            test_zahl1 = i + 1

        End If

        If (InStr(test_string, "LECROY") <> 0) Then
            file_format = "LeCroy"
            test_string = myArray(1)
            If (InStr(test_string, "Size") <> 0) Then
                ' InStrRev is 1-based and Substring is 0-based, so Substring(position + 4) skips
                ' "Size" and one more character: in "Size,500" the position is 1 and the text read
                ' is "500". CSng then feeds an Integer, so a fractional value is rounded.
                lese_bis_index = CSng(test_string.Substring(CInt(InStrRev(test_string, "Size")) + 4))
            End If

            test_string = myArray(2)
            test_string = myArray(3)
            test_string = myArray(4)
            test_string = myArray(5)
            test_string = myArray(6)

            test_zahl1 = 5
            ' Later checks overwrite earlier ones, so the priority is semicolon, then comma, then
            ' tab, then space; a line with none of them keeps code 0.
            If (InStr(test_string, " ") <> 0) Then Daten_Trenn_Zeichen = Asc(" ")
            If (InStr(test_string, vbTab) <> 0) Then Daten_Trenn_Zeichen = Asc(vbTab)
            If (InStr(test_string, ",") <> 0) Then Daten_Trenn_Zeichen = Asc(",")
            If (InStr(test_string, ";") <> 0) Then Daten_Trenn_Zeichen = Asc(";")

        End If

        If (InStr(test_string, "Record Length") <> 0) Then
            file_format = "Tektronix Scope"
            Daten_Trenn_Zeichen = Asc(",")

            tmp_splited = Split(test_string, ",")
            lese_bis_index = CInt(tmp_splited(1))
            test_zahl1 = 0
        End If

        ' A case-sensitive "time" anywhere in the current line marks an LTSpice export, so a plain
        ' data file whose header contains "time" is classified here as well.
        If (InStr(test_string, "time") <> 0) Then
            file_format = "LTSpice"


            test_string = myArray(1)

            If (InStr(test_string, "Step Information") = 0) Then

                Dim trennZeichenS() As String = {" ", vbTab}
                ' erste_Spalte becomes the header's field count minus one and is reported +1 at
                ' the end: the header "time V(a) V(b)" gives 2 here and 3 in the result.
                tmp_splited = myArray(0).Split(trennZeichenS, System.StringSplitOptions.RemoveEmptyEntries)
                erste_Spalte = UBound(tmp_splited)
                test_string = test_string.Trim(" ")
                test_string = test_string.Trim(vbTab)

                If (InStr(test_string, " ") <> 0) Then Daten_Trenn_Zeichen = Asc(" ")
                If (InStr(test_string, vbTab) <> 0) Then Daten_Trenn_Zeichen = Asc(vbTab)

                tmp_splited = Split(test_string, Chr(Daten_Trenn_Zeichen))
                If (UBound(tmp_splited) >= 1) Then
                    If (IsNumeric(tmp_splited(0)) And IsNumeric(tmp_splited(1))) Then
                        test_zahl1 = 1
                    Else
                        test_zahl1 = 2
                    End If

                Else
                    test_zahl1 = 2
                End If

                lese_bis_index = 0

                ' The last index becomes UBound + 1, one past the last line: 1001 lines (UBound
                ' 1000) give 1001.
                lese_bis_index = UBound(myArray) - 1
                lese_bis_index = lese_bis_index + 2

            Else

                test_string = myArray(1)
                test_string = test_string.Trim(" ")
                test_string = test_string.Trim(vbTab)


                If (InStr(test_string, "Step Information") <> 0) Then

                    test_zahl1 = 3
                    Daten_Trenn_Zeichen = Asc(vbTab)

                    tmp2 = ""
                    varisables_step = "LT_param_Step"
                    file_format = "LT_param_Step"

                    test_string = myArray(1)
                    Dim test_string_temp As String = myArray(1)
                    Dim my_hint_string As String = ""
                    tmp_splited = Split(test_string_temp, "/")
                    If (UBound(tmp_splited) >= 1) Then
                        my_hint_string = Replace(tmp_splited(1), ")", "")
                    End If

                    erste_Spalte = my_hint_string

                    Nachricht_short_text_dBuv = "search for start point ... wait"
                    Nachricht_full_text_dBuv = "search for start point ... wait"
                    Nachricht_symbol_dBuv = 2
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    ' tmp2 collects the index of every "Step Information" line, each also shown as
                    ' a message, followed by the index of the last non-empty line. For example,
                    ' step lines at 1, 502 and 1003 and a last line at 1503 give "1 502 1003 1503
                    ' ".
                    For i = 0 To UBound(myArray)
                        If (InStr(myArray(i), "Step Information") <> 0) Then
                            tmp2 = tmp2 & i & " "
                            Nachricht_short_text_dBuv = "point @ : " & i
                            Nachricht_full_text_dBuv = "point @ : " & i

                            Nachricht_symbol_dBuv = 0
                            Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        End If
                    Next

                    ' Scans backwards so trailing empty lines are skipped.
                    For i = UBound(myArray) To 0 Step -1
                        If (CStr(myArray(i)).Length >= 1) Then
                            tmp2 = tmp2 & i & " "
                            Exit For
                        End If
                    Next

                    Nachricht_short_text_dBuv = "search for start point ... end"
                    Nachricht_full_text_dBuv = "search for start point ... end"
                    Nachricht_symbol_dBuv = 0
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


                End If

            End If

        End If


        ' Fallback when nothing matched: lines are searched for numeric pairs after splitting on
        ' semicolon, comma, space or tab, with empty fields dropped.
        If (file_format = "") Then
            Dim seperators(3) As String
            seperators(0) = ";"
            seperators(1) = ","
            seperators(2) = " "
            seperators(3) = vbTab


            test_zahl1 = 0
            ' The first line whose first two fields are numeric becomes the start index.
            For i = 0 To UBound(myArray)
                test_string = myArray(i)

                tmp_splited = test_string.Split(seperators, StringSplitOptions.RemoveEmptyEntries)

                If (UBound(tmp_splited) >= 1) Then
                    If (IsNumeric(tmp_splited(0))) And (IsNumeric(tmp_splited(1))) Then

                        test_zahl1 = i

                        erste_Spalte = 0

                        Exit For
                    End If
                End If
            Next

            ' This reads the first data line found above. When none was found, test_zahl1 is
            ' still 0 and line 0 is read.
            test_string = myArray(test_zahl1)
            tmp_splited = test_string.Split(seperators, StringSplitOptions.RemoveEmptyEntries)

            ' erste_Spalte is the field count minus two, which becomes the number of columns after
            ' the time column once +1 is added at the end: "0.1;2.5;3.7" gives 1 and reports 2.
            erste_Spalte = UBound(tmp_splited) - 1

            ' Searching back from the end, the last line with two numeric leading fields becomes
            ' the last index, so trailing text or blank lines are excluded.
            For i = UBound(myArray) To 0 Step -1
                test_string = myArray(i)
                tmp_splited = test_string.Split(seperators, StringSplitOptions.RemoveEmptyEntries)

                If (UBound(tmp_splited) >= 1) Then
                    If (IsNumeric(tmp_splited(0))) And (IsNumeric(tmp_splited(1))) Then
                        lese_bis_index = i
                        Exit For
                    End If
                End If
            Next

            test_string = myArray(0)

            If InStr(test_string, " ") <> 0 Then Daten_Trenn_Zeichen = Asc(" ")
            If InStr(test_string, vbTab) <> 0 Then Daten_Trenn_Zeichen = Asc(vbTab)
            If InStr(test_string, ",") <> 0 Then Daten_Trenn_Zeichen = Asc(",")
            If InStr(test_string, ";") <> 0 Then Daten_Trenn_Zeichen = Asc(";")

            file_format = "nurData_txt"

            einlese_einheit_tim = "unbekannt"

        End If


        If InStr(myArray(0), "[") <> 0 And InStr(myArray(0), "]") <> 0 And InStr(myArray(0), "ASCII") <> 0 Then
            file_format = "Audio"
            Daten_Trenn_Zeichen = 64
            lese_bis_index = UBound(myArray) - 1
            test_zahl1 = 1

        End If

        ' Example for 1000 lines such as "0.0;1.2;3.4" with no header: the fallback gives start 0,
        ' separator 59 (semicolon), last index 999 and erste_Spalte 1. The result is
        ' "nurData_txt,0,59,999,no_param_Step,2,unbekannt,1,1," with an empty last field.
        Return file_format & "," & test_zahl1 & "," & Daten_Trenn_Zeichen & "," & lese_bis_index & "," & varisables_step & "," & erste_Spalte + 1 & "," & einlese_einheit_tim & "," & einlese_faktor_tim & "," & einlese_faktor_var2 & "," & tmp2

    End Function

    ''' <summary>
    ''' Shifts every value in place so the first becomes 0: 3.2, 3.5, 4.0 become 0, 0.3, 0.8. The
    ''' array needs at least one element.
    ''' </summary>
    Public Sub schiebe_Zeit_auf_Null_neu_x_y(ByRef X_Data() As Decimal)

        Dim ai As Long

        Dim start_punkt As Decimal = X_Data(0)
        For ai = 0 To UBound(X_Data)
            X_Data(ai) = (X_Data(ai) - start_punkt)
        Next

    End Sub

    ''' <summary>
    ''' Same shift for column 0 of a two-dimensional array; UBound without a dimension gives the
    ''' last row index. Arrays are reference types, so the caller's array is changed in place, and
    ''' that same array is returned.
    ''' </summary>
    Public Function schiebe_Zeit_auf_Null(ByVal myArray As Array) As Array
        Dim ai As Long
        Dim start_punkt As Double = myArray(0, 0)

        For ai = 0 To UBound(myArray)
            myArray(ai, 0) = myArray(ai, 0) - start_punkt
        Next

        Return myArray
    End Function

    Public Function erstelle_Zeit_Array_aus_Audio_Export(ByVal Format As Integer, ByVal myArray As Array, ByVal lese_ab_Index As Integer, ByVal lese_bis_Index As Integer, ByVal Daten_Trenn_Zeichen As Integer, ByRef error_string As String) As Array
        Dim AudioArray(0, 1) As Double
        ' Replaced by 1/rate below before any row uses it.
        Dim delta_x As Double = 22.6757369614512 / 1000000.0
        Dim samplig_rate As String
        Dim temp_splited() As String

        Container_dBuV.Label1_dBuV.Visible = True
        Container_dBuV.Label1_dBuV.Text = "bearbeite Audio-Datei, start"
        Container_dBuV.ProgressBar1_dBuV.Visible = True

        ReDim AudioArray(UBound(myArray) - 1, 1)

        temp_splited = Split(CType(myArray(0), String), ",")
        samplig_rate = Replace(temp_splited(0), "[ASCII ", "")
        samplig_rate = Replace(samplig_rate, "Hz", "")

        If Not IsNumeric(samplig_rate) Then
            error_string = "keine gültige Samplig Rate gefunden"
            AudioArray = Nothing
            Return AudioArray
        Else
            delta_x = CDbl(1.0 / CDbl(samplig_rate))
        End If


        Container_dBuV.ProgressBar1_dBuV.Minimum = 0
        Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(myArray)

        AudioArray(0, 0) = 0.0
        ' Each sample line is converted to Double implicitly, so a line holding anything but one
        ' number throws.
        AudioArray(0, 1) = myArray(1)

        For i = 1 To UBound(myArray) - 1

            My.Application.DoEvents()
            Container_dBuV.ProgressBar1_dBuV.Value = i

            ' Each time is the previous one plus the step, so rounding errors of the step add up
            ' over long files.
            AudioArray(i, 0) = AudioArray(i - 1, 0) + delta_x
            AudioArray(i, 1) = myArray(i + 1)

        Next


        ' Of the range parameters only lese_ab_Index is read, to reset the bar; the row count
        ' comes from myArray itself.
        Container_dBuV.ProgressBar1_dBuV.Value = lese_ab_Index
        Container_dBuV.Label1_dBuV.Text = "bearbeite Audio-Datei, ende"
        Thread.Sleep(200)
        Container_dBuV.Label1_dBuV.Visible = False
        Container_dBuV.ProgressBar1_dBuV.Visible = False

        Return AudioArray

    End Function

    ''' <summary>
    ''' Applies dBuV_all.ini to the message window and the main splitters, one "key : value" line at
    ''' a time. Keys are matched case-sensitively anywhere in the line, and removing the key text
    ''' leaves the value. That value is converted implicitly to the control's type: Boolean for
    ''' Checked, Integer for positions. A missing file changes nothing, and if a key repeats, the
    ''' later line wins.
    ''' </summary>
    Public Sub Lade_ini_File_dBuV_settings()

        Dim ini_path As String = Application.StartupPath & "\ini\" & "dBuV_all.ini"

        Dim fs As FileStream


        If (File.Exists(ini_path)) Then

            fs = New FileStream(ini_path, FileMode.Open, FileAccess.Read)

            Dim sr_dBuV_settings As New StreamReader(fs)
            ' The Finally block closes the reader and stream even when a conversion throws; the
            ' exception still reaches the caller, and the remaining lines are not applied.
            Try

            Dim settings_string As String


            Do While (sr_dBuV_settings.Peek <> -1)

                settings_string = sr_dBuV_settings.ReadLine()

                Dim test_string_rest As String

                If (InStr(settings_string, "clip time x : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "clip time x : ", "")
                    dBuV_Melde_Fenster.clipboard_size_x_TextBox_Zeit.Text = test_string_rest
                End If

                If (InStr(settings_string, "clip time y : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "clip time y : ", "")
                    dBuV_Melde_Fenster.clipboard_size_y_TextBox_Zeit.Text = test_string_rest
                End If

                If (InStr(settings_string, "clip result x : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "clip result x : ", "")
                    dBuV_Melde_Fenster.clipboard_size_x_TextBox_Ergebnis.Text = test_string_rest
                End If

                If (InStr(settings_string, "clip result y : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "clip result y : ", "")
                    dBuV_Melde_Fenster.clipboard_size_y_TextBox_Ergebnis.Text = test_string_rest
                End If


                If (InStr(settings_string, "time clipboard benutzer RadioButton : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "time clipboard benutzer RadioButton : ", "")
                    ' Checked receives the text through an implicit Boolean conversion, so the
                    ' value must read as True, False or a number.
                    dBuV_Melde_Fenster.time_clipboard_benutzer_RadioButton.Checked = test_string_rest
                End If

                If (InStr(settings_string, "time clipboard immer unten RadioButton : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "time clipboard immer unten RadioButton : ", "")
                    dBuV_Melde_Fenster.time_clipboard_immer_unten_RadioButton.Checked = test_string_rest
                End If

                If (InStr(settings_string, "time clipboard dummy PictureBox left : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "time clipboard dummy PictureBox left : ", "")
                    dBuV_Melde_Fenster.time_clipboard_dummy_PictureBox.Left = test_string_rest
                End If

                If (InStr(settings_string, "time clipboard dummy PictureBox top : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "time clipboard dummy PictureBox top : ", "")
                    dBuV_Melde_Fenster.time_clipboard_dummy_PictureBox.Top = test_string_rest
                End If


                ' Ergebnisse clipboard


                If (InStr(settings_string, "Ergebniss clipboard benutzer RadioButton : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Ergebniss clipboard benutzer RadioButton : ", "")
                    dBuV_Melde_Fenster.Ergebniss_clipboard_benutzer_RadioButton.Checked = test_string_rest
                End If

                If (InStr(settings_string, "Ergebniss clipboard immer unten RadioButton : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Ergebniss clipboard immer unten RadioButton : ", "")
                    dBuV_Melde_Fenster.Ergebniss_clipboard_immer_unten_RadioButton.Checked = test_string_rest
                End If

                If (InStr(settings_string, "Ergebniss clipboard dummy PictureBox left : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Ergebniss clipboard dummy PictureBox left : ", "")
                    dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Left = test_string_rest
                End If

                If (InStr(settings_string, "Ergebniss clipboard dummy PictureBox top : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Ergebniss clipboard dummy PictureBox top : ", "")
                    dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Top = test_string_rest
                End If


                If (InStr(settings_string, "Time signal kompress : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Time signal kompress : ", "")
                    dBuV_Melde_Fenster.Zeit_Komprimiert_CheckBox1.Checked = test_string_rest
                End If

                If (InStr(settings_string, "Time signal kompressfaktor : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Time signal kompressfaktor : ", "")
                    ' The value passes through Integer before becoming text, so it is rounded to
                    ' even: "2.5" is stored as "2" and "3.5" as "4", and text that is not a number
                    ' throws.
                    dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text = CType(test_string_rest, Integer)
                End If

                If (InStr(settings_string, "Ergebnisse signal kompress : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Ergebnisse signal kompress : ", "")
                    dBuV_Melde_Fenster.Ergebnisse_Komprimiert_CheckBox.Checked = test_string_rest
                End If

                If (InStr(settings_string, "Ergebnisse signal kompressfaktor : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "Ergebnisse signal kompressfaktor : ", "")
                    dBuV_Melde_Fenster.Ergebnisse_Komprimiert_TextBox1.Text = CType(test_string_rest, Integer)
                End If


                If (InStr(settings_string, "GUI Settings SplitContainer1 : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "GUI Settings SplitContainer1 : ", "")
                    Container_dBuV.SplitContainer1.SplitterDistance = test_string_rest
                End If

                If (InStr(settings_string, "GUI Settings SplitContainer2 : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "GUI Settings SplitContainer2 : ", "")
                    Container_dBuV.SplitContainer2.SplitterDistance = test_string_rest
                End If

                If (InStr(settings_string, "GUI Settings SplitContainer3 : ", CompareMethod.Binary) <> 0) Then
                    test_string_rest = Replace(settings_string, "GUI Settings SplitContainer3 : ", "")
                    Container_dBuV.SplitContainer3.SplitterDistance = test_string_rest
                End If


            Loop

            Finally
            ' Stop source from locking
            sr_dBuV_settings.Close()
            ' Stop memory leaks
            sr_dBuV_settings.Dispose()
            ' Stop source from locking
            fs.Close()
            ' Stop memory leaks
            fs.Dispose()
            End Try

        End If

    End Sub

    Public Sub Lade_ini_File_dBuV_Bandbreiten()
        Dim ini_path As String = Application.StartupPath & "\ini\" & "dBuV_BandWiidth_List.ini"

        Dim lines() As String
        Try
            lines = File.ReadAllLines(ini_path)
        Catch ex As Exception
            lines = Nothing
        End Try

        If (IsNothing(lines)) Then
            Nachricht_short_text_dBuv = "ini file for bandwidth not available"
            Nachricht_full_text_dBuv = "Bandbreiten ini konnte nicht gelesen werden !" + vbCrLf + "Setzte Bandbreiten auf default !"
            Nachricht_symbol_dBuv = 2
            Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Container_dBuV.verfügbare_Band_Breiten_TextBox.Clear()
            Container_dBuV.verfügbare_Band_Breiten_TextBox.AppendText("0.2" & vbCrLf)
            Container_dBuV.verfügbare_Band_Breiten_TextBox.AppendText("9" & vbCrLf)
            Container_dBuV.verfügbare_Band_Breiten_TextBox.AppendText("120" & vbCrLf)
        Else

            ' Files with only the four header lines get the defaults without any message.
            If (UBound(lines) <= 3) Then
                Container_dBuV.verfügbare_Band_Breiten_TextBox.Clear()
                Container_dBuV.verfügbare_Band_Breiten_TextBox.AppendText("0.2" & vbCrLf)
                Container_dBuV.verfügbare_Band_Breiten_TextBox.AppendText("9" & vbCrLf)
                Container_dBuV.verfügbare_Band_Breiten_TextBox.AppendText("120" & vbCrLf)
            Else

                ' This path appends to whatever the box already holds, without clearing it first.
                For i = 4 To UBound(lines)
                    If (IsNumeric(lines(i))) Then
                        Container_dBuV.verfügbare_Band_Breiten_TextBox.AppendText(lines(i) & vbCrLf)
                    End If

                Next

            End If


        End If


    End Sub

    ''' <summary>
    ''' Loads colour, line width and line style for result curves from
    ''' dBuV_results_Parameter_Color.ini into three parallel module arrays, one entry per line with
    ''' three space-separated fields. A file of more than eleven lines is kept as read. A missing or
    ''' shorter file is overwritten with a generated palette, which is read back, so arrays holding
    ''' one element on entry end with 124 entries.
    ''' </summary>
    Public Sub Lade_ini_File_dBuV_Ergebnisse_Parameter_Color()
        Dim ini_path As String = Application.StartupPath & "\ini\" & "dBuV_results_Parameter_Color.ini"

        Dim fs As FileStream
        Dim Reader As StreamReader
        Dim linie_Splitted

        If (File.Exists(ini_path)) Then

            fs = New FileStream(ini_path, FileMode.Open, FileAccess.Read)
            Reader = New StreamReader(fs)

            Do While (Reader.Peek <> -1)

                ' Each line needs at least three space-separated fields; with fewer, the index
                ' access below throws.
                linie_Splitted = Split(Reader.ReadLine(), " ")

                ' Append pattern: the new value goes into the last slot, and the array then grows
                ' by one, leaving a spare slot that is cut off after the loop. The first line
                ' lands in slot 0 only when the array has one element on entry; the three arrays
                ' grow in step, so index k describes line k of the file.
                Linien_Farben_dBuV_Ergebnisse_Parameter_Color(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color)) = linie_Splitted(0)
                ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_Color(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color) + 1)
                Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke)) = linie_Splitted(1)
                ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke) + 1)
                Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt)) = linie_Splitted(2)
                ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt) + 1)

            Loop

            ' Stop source from locking
            Reader.Close()
            ' Stop memory leaks
            Reader.Dispose()
            ' Stop source from locking
            fs.Close()
            ' Stop memory leaks
            fs.Dispose()

            ' Cutting the spare slot: with n lines read, UBound drops from n to n - 1.
            ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_Color(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color) - 1)
            ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke) - 1)
            ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt) - 1)

            ' UBound <= 10 means eleven or fewer lines. Such arrays are reset to one slot and the
            ' defaults are regenerated below, while a longer file ends the Sub here.
            If (UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color) <= 10) Then

                ReDim Linien_Farben_dBuV_Ergebnisse_Parameter_Color(0)
                ReDim Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(0)
                ReDim Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(0)

            Else
                Exit Sub
            End If

        End If

        Dim index As Integer = 0
        ' Palette: red, green and blue each take 0, 63, 126, 189 and 252, giving 125 colours in
        ' ar(0..124), while ar(125) stays 0. RGB packs them as red + green*256 + blue*65536, so
        ' RGB(0, 0, 63) = 4128768.
        Dim ar(125) As Integer
        Dim r, g, b As Integer

        r = 0
        Do
            g = 0
            Do
                b = 0
                Do
                    ar(index) = RGB(r, g, b)
                    index += 1
                    b += 63
                Loop While b <= 255
                g += 63
            Loop While g <= 255
            r += 63
        Loop While r <= 255

        ' FileMode.Create replaces any existing file, and other readers may open it while it is
        ' being written.
        Dim fs2 As FileStream = New FileStream(ini_path, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw2 As StreamWriter = New StreamWriter(fs2)

        ' Lines are written for ar(1) to ar(124), leaving out ar(0), which is black; each gets
        ' width 2 and style 0, so the file has 124 lines.
        For i = 1 To UBound(ar) - 1
            sw2.WriteLine(ar(i) & " 2 0")
        Next

        sw2.Close()
        sw2.Dispose()
        fs2.Close()
        fs2.Dispose()

        Thread.Sleep(200)

        'Oeffne das File ini File

        Dim fs1 As FileStream = New FileStream(ini_path, FileMode.Open, FileAccess.Read)
        Dim sr1 As StreamReader = New StreamReader(fs1)

        ' The generated file is read back with the same append pattern, so the arrays receive
        ' exactly what was written.
        Do While (sr1.Peek <> -1)
            linie_Splitted = Split(sr1.ReadLine(), " ")
            Linien_Farben_dBuV_Ergebnisse_Parameter_Color(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color)) = linie_Splitted(0)
            ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_Color(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color) + 1)
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke)) = linie_Splitted(1)
            ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke) + 1)
            Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt)) = linie_Splitted(2)
            ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt) + 1)
        Loop

        ' Stop source from locking
        sr1.Close()
        ' Stop memory leaks
        sr1.Dispose()
        ' Stop source from locking
        fs1.Close()
        ' Stop memory leaks
        fs1.Dispose()

        ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_Color(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color) - 1)
        ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke) - 1)
        ReDim Preserve Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt) - 1)

    End Sub

    ''' <summary>
    ''' Same procedure as the result-colour loader, for time curves: dBuV_time_Parameter_Color.ini
    ''' and the Linien_Farben_dBuV_time_Parameter arrays. Files of eleven or fewer lines are
    ''' replaced by the 124-line palette and reread.
    ''' </summary>
    Public Sub Lade_ini_File_dBuV_time_Parameter_Color()
        Dim ini_path As String = Application.StartupPath & "\ini\" & "dBuV_time_Parameter_Color.ini"

        Dim fs As FileStream
        Dim Reader As StreamReader
        Dim linie_Splitted

        If (File.Exists(ini_path)) Then

            fs = New FileStream(ini_path, FileMode.Open, FileAccess.Read)
            Reader = New StreamReader(fs)

            Do While (Reader.Peek <> -1)

                linie_Splitted = Split(Reader.ReadLine(), " ")

                ' Same append pattern; one-element arrays on entry give one entry per line after
                ' the trim below.
                Linien_Farben_dBuV_time_Parameter_Color(UBound(Linien_Farben_dBuV_time_Parameter_Color)) = linie_Splitted(0)
                ReDim Preserve Linien_Farben_dBuV_time_Parameter_Color(UBound(Linien_Farben_dBuV_time_Parameter_Color) + 1)
                Linien_Farben_dBuV_time_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_time_Parameter_StrichDicke)) = linie_Splitted(1)
                ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_time_Parameter_StrichDicke) + 1)
                Linien_Farben_dBuV_time_Parameter_StrichArt(UBound(Linien_Farben_dBuV_time_Parameter_StrichArt)) = linie_Splitted(2)
                ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichArt(UBound(Linien_Farben_dBuV_time_Parameter_StrichArt) + 1)

            Loop

            ' Stop source from locking
            Reader.Close()
            ' Stop memory leaks
            Reader.Dispose()
            ' Stop source from locking
            fs.Close()
            ' Stop memory leaks
            fs.Dispose()

            ReDim Preserve Linien_Farben_dBuV_time_Parameter_Color(UBound(Linien_Farben_dBuV_time_Parameter_Color) - 1)
            ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_time_Parameter_StrichDicke) - 1)
            ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichArt(UBound(Linien_Farben_dBuV_time_Parameter_StrichArt) - 1)

            ' As in the result loader, a file longer than eleven lines ends the Sub here.
            If (UBound(Linien_Farben_dBuV_time_Parameter_Color) <= 10) Then

                ReDim Linien_Farben_dBuV_time_Parameter_Color(0)
                ReDim Linien_Farben_dBuV_time_Parameter_StrichDicke(0)
                ReDim Linien_Farben_dBuV_time_Parameter_StrichArt(0)

            Else
                Exit Sub
            End If

        End If

        Dim index As Integer = 0
        ' Same 125-colour palette; only ar(1) to ar(124) are written.
        Dim ar(125) As Integer
        Dim r, g, b As Integer

        r = 0
        Do
            g = 0
            Do
                b = 0
                Do
                    ar(index) = RGB(r, g, b)
                    index += 1
                    b += 63
                Loop While b <= 255
                g += 63
            Loop While g <= 255
            r += 63
        Loop While r <= 255

        Dim fs2 As FileStream = New FileStream(ini_path, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw2 As StreamWriter = New StreamWriter(fs2)

        For i = 1 To UBound(ar) - 1
            sw2.WriteLine(ar(i) & " 2 0")
        Next

        sw2.Close()
        sw2.Dispose()
        fs2.Close()
        fs2.Dispose()

        Thread.Sleep(200)

        'Oeffne das File ini File

        Dim fs1 As FileStream = New FileStream(ini_path, FileMode.Open, FileAccess.Read)
        Dim sr1 As StreamReader = New StreamReader(fs1)

        ' Reading back the generated file fills the time arrays with 124 entries.
        Do While (sr1.Peek <> -1)
            linie_Splitted = Split(sr1.ReadLine(), " ")
            Linien_Farben_dBuV_time_Parameter_Color(UBound(Linien_Farben_dBuV_time_Parameter_Color)) = linie_Splitted(0)
            ReDim Preserve Linien_Farben_dBuV_time_Parameter_Color(UBound(Linien_Farben_dBuV_time_Parameter_Color) + 1)
            Linien_Farben_dBuV_time_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_time_Parameter_StrichDicke)) = linie_Splitted(1)
            ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_time_Parameter_StrichDicke) + 1)
            Linien_Farben_dBuV_time_Parameter_StrichArt(UBound(Linien_Farben_dBuV_time_Parameter_StrichArt)) = linie_Splitted(2)
            ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichArt(UBound(Linien_Farben_dBuV_time_Parameter_StrichArt) + 1)
        Loop

        ' Stop source from locking
        sr1.Close()
        ' Stop memory leaks
        sr1.Dispose()
        ' Stop source from locking
        fs1.Close()
        ' Stop memory leaks
        fs1.Dispose()

        ReDim Preserve Linien_Farben_dBuV_time_Parameter_Color(UBound(Linien_Farben_dBuV_time_Parameter_Color) - 1)
        ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_time_Parameter_StrichDicke) - 1)
        ReDim Preserve Linien_Farben_dBuV_time_Parameter_StrichArt(UBound(Linien_Farben_dBuV_time_Parameter_StrichArt) - 1)

    End Sub

    ''' <summary>
    ''' Same procedure again for limit curves, using dBuV_Limit_Parameter_Color.ini and the
    ''' Linien_Farben_dBuV_Limit_Parameter arrays.
    ''' </summary>
    Public Sub Lade_ini_File_dBuV_Limit_Parameter_Color()
        Dim ini_path As String = Application.StartupPath & "\ini\" & "dBuV_Limit_Parameter_Color.ini"

        Dim fs As FileStream
        Dim Reader As StreamReader
        Dim linie_Splitted

        If (File.Exists(ini_path)) Then

            fs = New FileStream(ini_path, FileMode.Open, FileAccess.Read)
            Reader = New StreamReader(fs)

            Do While (Reader.Peek <> -1)

                linie_Splitted = Split(Reader.ReadLine(), " ")

                ' Append pattern shared with the other two loaders; the spare slot is trimmed
                ' after the loop.
                Linien_Farben_dBuV_Limit_Parameter_Color(UBound(Linien_Farben_dBuV_Limit_Parameter_Color)) = linie_Splitted(0)
                ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_Color(UBound(Linien_Farben_dBuV_Limit_Parameter_Color) + 1)
                Linien_Farben_dBuV_Limit_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichDicke)) = linie_Splitted(1)
                ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichDicke) + 1)
                Linien_Farben_dBuV_Limit_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichArt)) = linie_Splitted(2)
                ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichArt) + 1)

            Loop

            ' Stop source from locking
            Reader.Close()
            ' Stop memory leaks
            Reader.Dispose()
            ' Stop source from locking
            fs.Close()
            ' Stop memory leaks
            fs.Dispose()

            ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_Color(UBound(Linien_Farben_dBuV_Limit_Parameter_Color) - 1)
            ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichDicke) - 1)
            ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichArt) - 1)

            ' With a one-element array on entry, files of up to eleven lines are replaced by the
            ' defaults.
            If (UBound(Linien_Farben_dBuV_Limit_Parameter_Color) <= 10) Then

                ReDim Linien_Farben_dBuV_Limit_Parameter_Color(0)
                ReDim Linien_Farben_dBuV_Limit_Parameter_StrichDicke(0)
                ReDim Linien_Farben_dBuV_Limit_Parameter_StrichArt(0)

            Else
                Exit Sub
            End If

        End If

        Dim index As Integer = 0
        ' Same 125-colour palette as the other loaders.
        Dim ar(125) As Integer
        Dim r, g, b As Integer

        r = 0
        Do
            g = 0
            Do
                b = 0
                Do
                    ar(index) = RGB(r, g, b)
                    index += 1
                    b += 63
                Loop While b <= 255
                g += 63
            Loop While g <= 255
            r += 63
        Loop While r <= 255

        Dim fs2 As FileStream = New FileStream(ini_path, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw2 As StreamWriter = New StreamWriter(fs2)

        ' Writes 124 lines of "<colour> 2 0", with black excluded.
        For i = 1 To UBound(ar) - 1
            sw2.WriteLine(ar(i) & " 2 0")
        Next

        sw2.Close()
        sw2.Dispose()
        fs2.Close()
        fs2.Dispose()

        Thread.Sleep(200)

        'Oeffne das File ini File

        Dim fs1 As FileStream = New FileStream(ini_path, FileMode.Open, FileAccess.Read)
        Dim sr1 As StreamReader = New StreamReader(fs1)

        Do While (sr1.Peek <> -1)
            linie_Splitted = Split(sr1.ReadLine(), " ")
            Linien_Farben_dBuV_Limit_Parameter_Color(UBound(Linien_Farben_dBuV_Limit_Parameter_Color)) = linie_Splitted(0)
            ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_Color(UBound(Linien_Farben_dBuV_Limit_Parameter_Color) + 1)
            Linien_Farben_dBuV_Limit_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichDicke)) = linie_Splitted(1)
            ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichDicke) + 1)
            Linien_Farben_dBuV_Limit_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichArt)) = linie_Splitted(2)
            ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichArt) + 1)
        Loop

        ' Stop source from locking
        sr1.Close()
        ' Stop memory leaks
        sr1.Dispose()
        ' Stop source from locking
        fs1.Close()
        ' Stop memory leaks
        fs1.Dispose()

        ' After the last trim, each array holds one entry per file line.
        ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_Color(UBound(Linien_Farben_dBuV_Limit_Parameter_Color) - 1)
        ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichDicke(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichDicke) - 1)
        ReDim Preserve Linien_Farben_dBuV_Limit_Parameter_StrichArt(UBound(Linien_Farben_dBuV_Limit_Parameter_StrichArt) - 1)

    End Sub

    ''' <summary>
    ''' Turns tab-separated lines into a limit curve: a 3-row Double array with one column per line
    ''' whose first two fields are numeric. Row 0 comes from field 0, row 1 from field 1, and row 2
    ''' is always 0. Datei_inhalt is late-bound, so any array of strings is accepted. An odd number
    ''' of such lines gives a fixed two-point curve instead.
    ''' </summary>
    Public Function erzeuge_Grenzwert_Daten(ByVal Datei_inhalt) As Array

        Dim ai As Integer
        Dim tmp() As String
        Dim cnter As Integer = 0

        For ai = 0 To UBound(Datei_inhalt)
            tmp = Datei_inhalt(ai).split(Chr(9))
            ' Lines with fewer than two fields or non-numeric leading fields are skipped in both
            ' passes, so the count matches the fill.
            If (UBound(tmp) >= 1) Then
                If (IsNumeric(tmp(0)) And IsNumeric(tmp(1))) Then
                    cnter = cnter + 1
                End If
            End If
        Next

        Dim Grenz_Werte(,) As Double

        ' Odd count: two points at 0.1 and 1000 with level 0 replace the file's data. Zero counts
        ' as even and gives an array with three rows and no columns.
        If (cnter Mod 2 = 1) Then
            ReDim Grenz_Werte(2, 1)

            Grenz_Werte(0, 0) = 0.1
            Grenz_Werte(1, 0) = 0.0
            Grenz_Werte(2, 0) = 0.0

            Grenz_Werte(0, 1) = 1000
            Grenz_Werte(1, 1) = 0.0
            Grenz_Werte(2, 1) = 0.0

        Else

            ' Example: lines "1<tab>5" and "2<tab>6" give columns (1, 5, 0) and (2, 6, 0).
            ReDim Grenz_Werte(2, cnter - 1)

            cnter = 0

            For ai = 0 To UBound(Datei_inhalt)
                tmp = Datei_inhalt(ai).split(Chr(9))
                If (UBound(tmp) >= 1) Then
                    If (IsNumeric(tmp(0)) And IsNumeric(tmp(1))) Then
                        Grenz_Werte(0, cnter) = CDbl(tmp(0))
                        Grenz_Werte(1, cnter) = CDbl(tmp(1))
                        Grenz_Werte(2, cnter) = 0.0
                        cnter = cnter + 1
                    End If
                End If
            Next

        End If

        Return Grenz_Werte
    End Function

    Public Function erzeuge_Ergebniss_Daten(ByVal Datei_inhalt) As Array


        Dim ai As Integer
        Dim tmp() As String
        Dim cnter As Integer = 0

        For ai = 26 To UBound(Datei_inhalt)
            tmp = Datei_inhalt(ai).split(Chr(9))
            If (CDbl(tmp(0)) = 0) Then Exit For
            cnter = cnter + 1
        Next

        Dim Grenz_Werte(2, cnter - 1) As Double

        cnter = 0

        ' The second pass repeats the stop rule of the first, so exactly the counted columns are
        ' filled.
        For ai = 26 To UBound(Datei_inhalt)
            tmp = Datei_inhalt(ai).split(Chr(9))
            If (CDbl(tmp(0)) = 0) Then Exit For
            Grenz_Werte(0, cnter) = CDbl(tmp(0))
            Grenz_Werte(1, cnter) = CDbl(tmp(1))
            Grenz_Werte(2, cnter) = CDbl(tmp(2))
            cnter = cnter + 1
        Next

        Return Grenz_Werte
    End Function

End Module
