' Fits capacitor data from a text box with an external solver and turns the result into a fitted
' curve under a tree node. PEDA_Fit recreates the temporary folder, writes the first two numbers
' of each leading numeric line to tmp.in, writes a settings file, and runs Fit_Solver.exe on them.
' It then reads tmp.out. If no line contains "Error", it takes the four coefficients from that
' file, builds a formula string and evaluates the model at measured or generated x values. The
' result goes to Erzeuge_Unterknoten_Kondensator_Ergebnis. The status box and message list report
' each stage.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    Sub PEDA_Fit(Node_mit_Daten As My_Modelle_Node)

        Dim i As Object
        Dim pfad As String
        Dim input_datei As String
        Dim output_datei As String

        pfad = Application.StartupPath
        input_datei = pfad & "\tmp_Fit_Calc\tmp.in"
        output_datei = pfad & "\tmp_Fit_Calc\tmp.out"

        ' If the folder exists, it is deleted and made again, so tmp.out can only come from this
        ' run and not from an earlier fit.
        If ist_Folder_vorhanden(pfad & "\tmp_Fit_Calc") = False Then
            erstelle_dir(pfad & "\tmp_Fit_Calc")

        Else
            delete_folder(pfad & "\tmp_Fit_Calc")
            System.Threading.Thread.Sleep(500)
            erstelle_dir(pfad & "\tmp_Fit_Calc")

        End If

        Dim test1 As String()
        ' Each line of the data text box is one data point; the lines are split on the platform
        ' newline sequence.
        test1 = Split(Kondensator_Fit__TextBox_Daten_out.Text, vbNewLine)

        'Zahlen extrahieren, in die Datei schreiben.....

        Dim Zahl As Object
        ' Comma, space and tab all count as separators, so "1.5, 2e-12" and "1.5<TAB>2e-12" both
        ' give the tokens "1.5" and "2e-12".
        Dim t() As String = {",", " ", vbTab}

        System.Threading.Thread.Sleep(100)

        Dim ini_datei As String
        ini_datei = pfad & "\tmp_Fit_Calc\C_Fit_Settings.ini"
        ' The settings file is written before the solver starts, because its path is the third
        ' file argument passed to the solver.
        erzeuge_Fit_Settings(ini_datei)

        'schreibe Datei

        Dim fs_Messdaten As New IO.FileStream(input_datei, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Dim s2 As New IO.StreamWriter(fs_Messdaten)
        Dim daten_array As Double()
        ' daten_array always keeps one spare slot at its end. Each value is stored in the last
        ' slot, and then the array grows by one.
        ReDim daten_array(0)

        'Hier sollen die C(V)- Daten gespeichert werden...

        Modelle__TextBox_Status.AppendText("Erzeuge Daten Array..." & vbNewLine)
        Nachricht_short_text_Modelle = "create data array, please wait...."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

        Try
        ' Blank lines are skipped. The first non-blank line whose first token is not numeric ends
        ' the data, so trailing text such as a footer is ignored.
        For i = 0 To UBound(test1)

            If test1(i).Trim.Length >= 1 Then
                Zahl = test1(i).Split(t, StringSplitOptions.RemoveEmptyEntries)

                If IsNumeric(Zahl(0)) = True Then
                    ' Only the first two tokens reach the solver file, joined by a tab. Any
                    ' further columns are dropped.
                    s2.WriteLine(Zahl(0).ToString & vbTab & Zahl(1).ToString) 'x-Daten
                    daten_array(UBound(daten_array)) = Zahl(0)
                    ReDim Preserve daten_array(UBound(daten_array) + 1)

                Else
                    Exit For

                End If

            End If

        Next

        Finally
        ' The Finally block closes the writer and the stream even if parsing throws, so tmp.in is
        ' flushed and released before the solver opens it.
        s2.Close()
        fs_Messdaten.Close()

        s2.Dispose()
        fs_Messdaten.Dispose()
        End Try

        ' This removes the spare slot. For example, three data lines leave UBound 3, which is
        ' trimmed to 2, giving exactly three x values.
        ReDim Preserve daten_array(UBound(daten_array) - 1)

        System.Threading.Thread.Sleep(200)

        Modelle__TextBox_Status.AppendText("Start, Data Fit mit PEDA- Funktion.." & vbNewLine)
        Nachricht_short_text_Modelle = "start data fit with PEDA-algo....."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)


        'hier muss C(V) gefittet werden, mit der PEDA- Methode.....
        'Solver Aufrufen....

        pfad = Application.StartupPath

        ' Enter in the command line arguments, everything you would enter after the executable name itself
        Dim arguments As String = ""

        Dim argumente(99) As String

        argumente(0) = "FitPeda"
        argumente(1) = """" & input_datei & """"
        argumente(2) = """" & output_datei & """"
        argumente(3) = """" & ini_datei & """"

        Dim j As Integer
        ' The entries are joined until the first empty one. Only four are set, so the result is
        ' FitPeda and three quoted paths, each followed by a space. The quotes keep paths that
        ' contain spaces as single arguments.
        For j = 0 To UBound(argumente) Step +1
            If argumente(j) = "" Then Exit For
            arguments = arguments & argumente(j) & " "
        Next

        Dim Daten_Kondensator_Fit_Solver As New System.Diagnostics.Process()
        Daten_Kondensator_Fit_Solver.StartInfo.FileName = IO.Path.Combine(pfad, "Solver", "Fit_Solver.exe")
        Daten_Kondensator_Fit_Solver.StartInfo.Arguments = arguments
        Daten_Kondensator_Fit_Solver.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        Daten_Kondensator_Fit_Solver.StartInfo.UseShellExecute = False
        Daten_Kondensator_Fit_Solver.StartInfo.CreateNoWindow = True
        Modelle__TextBox_Status.Refresh()
        Daten_Kondensator_Fit_Solver.StartInfo.Verb = "RUNASADMIN"
        Daten_Kondensator_Fit_Solver.Start()

        ' The solver gets 5000 ms. After that it is killed, the error flag is set and the sub ends
        ' without reading any output.
        If Not Daten_Kondensator_Fit_Solver.WaitForExit(5000) Then
            Daten_Kondensator_Fit_Solver.Kill()
            Modelle__TextBox_Status.AppendText("time out, es wurde keine Lösung gefunden .." & vbNewLine)
            Nachricht_short_text_Modelle = "time out, no solution found.."
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 2
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = True

            Daten_Kondensator_Fit_Solver.Close()
            Exit Sub
        End If
        Daten_Kondensator_Fit_Solver.Close()

        Modelle__TextBox_Status.AppendText("Ende, Data Fit mit PEDA- Funktion.." & vbNewLine)
        Nachricht_short_text_Modelle = "end PEDA- Fit ......"
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
        System.Threading.Thread.Sleep(200)

        Dim Lines() As String = Nothing
        Dim k As Integer
        Dim z As Integer
        Dim einlesen As Boolean
        Dim faktor2 As Double
        Dim faktor3 As Double
        Dim faktor1 As Double
        Dim faktor0 As Double

        Try
            Lines = IO.File.ReadAllLines(output_datei)
        Catch ex As Exception
            Lines = Nothing
        End Try

        If IsNothing(Lines) = True Then
            MessageBox.Show("Datei konnte nicht gelesen werden ! ", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

        z = UBound(Lines)

        einlesen = False

        ' Every output line is echoed to the status box up to the first line containing "Error".
        ' If such a line is found, einlesen becomes True and no coefficients are read.
        For k = 0 To z

            Modelle__TextBox_Status.AppendText(Lines(k) & vbNewLine)
            If InStr(Lines(k), "Error") > 0 Then
                einlesen = True
                Exit For
            End If

        Next

        If Not einlesen Then

            For k = 0 To z

                ' The label prefix is removed and the rest is converted implicitly to Double. A
                ' coefficient whose line is missing stays 0, and if a label appears twice, the
                ' last match wins.
                If InStr(Lines(k), "Koeffizient[0] = ") > 0 Then
                    faktor0 = Replace(Lines(k), "Koeffizient[0] = ", "")
                End If

                If InStr(Lines(k), "Koeffizient[1] = ") > 0 Then
                    faktor1 = Replace(Lines(k), "Koeffizient[1] = ", "")
                End If
                If InStr(Lines(k), "Koeffizient[2] = ") > 0 Then
                    faktor2 = Replace(Lines(k), "Koeffizient[2] = ", "")
                End If
                If InStr(Lines(k), "Koeffizient[3] = ") > 0 Then
                    faktor3 = Replace(Lines(k), "Koeffizient[3] = ", "")
                End If

            Next

            Dim Text_A As String
            Dim Text_lambda As String
            Dim text_Q1 As String
            Dim text_Q2 As String

            ' When the checkbox is set, each E-format string is passed to
            ' Zahl_NachkommaStellen_Begrenzen with the text of TextBox7. Otherwise the full
            ' invariant E format is shown, for example 1.234560E-012.
            If Modelle_Kondensator_CheckBox1.Checked = True Then
                Text_A = Zahl_NachkommaStellen_Begrenzen(faktor0.ToString("E", System.Globalization.CultureInfo.InvariantCulture), Modelle_Kondensator_TextBox7.Text)
                Text_lambda = Zahl_NachkommaStellen_Begrenzen(faktor1.ToString("E", System.Globalization.CultureInfo.InvariantCulture), Modelle_Kondensator_TextBox7.Text)
                text_Q1 = Zahl_NachkommaStellen_Begrenzen(faktor2.ToString("E", System.Globalization.CultureInfo.InvariantCulture), Modelle_Kondensator_TextBox7.Text)
                text_Q2 = Zahl_NachkommaStellen_Begrenzen(faktor3.ToString("E", System.Globalization.CultureInfo.InvariantCulture), Modelle_Kondensator_TextBox7.Text)
            Else
                Text_A = faktor0.ToString("E", System.Globalization.CultureInfo.InvariantCulture)
                Text_lambda = faktor1.ToString("E", System.Globalization.CultureInfo.InvariantCulture)
                text_Q1 = faktor2.ToString("E", System.Globalization.CultureInfo.InvariantCulture)
                text_Q2 = faktor3.ToString("E", System.Globalization.CultureInfo.InvariantCulture)
            End If

            ' The formula text uses faktor0 as A, faktor1 as lambda, faktor2 as Q1 and faktor3 as
            ' Q2. It only displays the model and is not used in the calculation below.
            Modelle_Kondensator_TextBox8.Text = "Q=x*(2*" & Text_lambda & "*arctan(2/" & text_Q1 & "*(x**2)**0.5)+2*pi*" & Text_A & "*(x**2)**0.5-Pi*" & text_Q2 & "*x**2)/(2*Pi*(x**2)**0.5)"

            Dim start_x As Double
            Dim ende_x As Double
            Dim step_x As Double
            Dim anzahl_x As Integer
            Dim x_data_array_neu() As Double
            Dim y_data_array() As Double

            ' Without the comparison option, the curve uses the measured x values. y_data_array is
            ' cloned only to get the same length, and every element is overwritten below.
            If Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Checked = False Then

                x_data_array_neu = daten_array.Clone
                y_data_array = daten_array.Clone

            Else

                start_x = CDbl(Modelle_Melde_Fenster.Modelle_Kondensator_X_Start_TextBox1.Text)
                ende_x = CDbl(Modelle_Melde_Fenster.Modelle_Kondensator_X_Ende_TextBox1.Text)
                step_x = CDbl(Modelle_Melde_Fenster.Modelle_Kondensator_X_Step_TextBox1.Text)
                ' CInt rounds the quotient, and the arrays hold anzahl_x + 1 points. For example,
                ' start 0, end 10 and step 0.5 give 20, so 21 points from 0 to 10. A step of 0
                ' ends the fit with a message.
                If step_x = 0 Then
                    MessageBox.Show("Schrittweite darf nicht 0 sein ! ", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' CInt rounds to the nearest integer, with ties going to even.
                anzahl_x = CInt((ende_x - start_x) / step_x)

                Dim x_wert As Double
                x_wert = start_x
                ReDim x_data_array_neu(anzahl_x)
                ReDim y_data_array(anzahl_x)

                For i2 As Integer = 0 To anzahl_x Step +1

                    x_data_array_neu(i2) = x_wert
                    y_data_array(i2) = 0.0
                    x_wert = x_wert + step_x

                Next

            End If

            Dim i3 As Integer

            For i3 = 0 To UBound(x_data_array_neu, 1) Step +1

                ' y = -faktor3*|x| + 2*faktor1*faktor2/(pi*(4x²+faktor2²)) + faktor0. For example,
                ' at x = 0 this reduces to faktor0 + 2*faktor1/(pi*faktor2), and for large |x| the
                ' linear term -faktor3*|x| dominates.
                y_data_array(i3) = -1 * faktor3 * Math.Abs(x_data_array_neu(i3)) + 2.0 * faktor1 * faktor2 / (Math.PI * (4.0 * (x_data_array_neu(i3) ^ 2.0) + (faktor2 ^ 2.0))) + faktor0

            Next

            ' The coefficients are passed in solver order 0 to 3, alongside the x and y arrays and
            ' the formula text.
            Dim Faktoren(3) As Double
            Faktoren(0) = faktor0
            Faktoren(1) = faktor1
            Faktoren(2) = faktor2
            Faktoren(3) = faktor3

            Erzeuge_Unterknoten_Kondensator_Ergebnis(Faktoren, x_data_array_neu, y_data_array, "Peda Fit", Node_mit_Daten, Modelle_Kondensator_TextBox8.Text, "4")
            Exit Sub

        Else

            Exit Sub

        End If

    End Sub

End Class
