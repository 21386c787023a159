' Fits a two-coefficient tanh capacitor model to numeric rows taken from a text box. The work runs
' in a fixed order: recreate the tmp_Fit_Calc scratch folder under the startup path, write a
' settings file and a tab-separated data file, run Fit_Solver.exe on those paths with a 5 second
' limit, then scan its output file for two coefficients. On success it evaluates the model curve,
' stores it with the coefficients in a new My_Modelle_Node beside aktueller_Node_Kondensator and
' redraws the plot. A solver timeout or an unreadable output file sets
' Kondensator_Fit_Solver_Fehler_wurde_ausgelöst and returns before the tree changes.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Math
Imports System.Globalization
Imports System.Globalization.NumberFormatInfo
Imports System.Reflection.Emit
Imports System.Threading
Imports Microsoft.Win32.SafeHandles

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "Modelle Kondensator fit"
    '--------------------------------------------------------------------------------------------------------------------------------
    Public Sub Kondensator_Fit()

        'Verzeichnis muß erstell werden und gelöscht werden füge Kreis an fangs des Arrays  löschen einfügen 
        Dim strSplit As Object

        Dim tmp_dir As String
        Dim tmp_file_out As String
        Dim tmp_file_in As String

        ' i is a late-bound Object, so each strArray(i) access is resolved at run time.
        Dim i As Object

        Dim strArray() As String
        Dim strSearchArray() As String
        Dim s As Object
        ' Daten grows by one slot per accepted row and always carries one spare trailing slot,
        ' which the trim after the loop removes.
        Dim Daten() As Double


        'Konstruiere Pfad zu Verzeichniss Start_Verzeichniss =>  Verzeichnis/tmp_Fit_Calc
        tmp_dir = Application.StartupPath

        'Konstruiere Pfad zu Input File auf Programm
        tmp_file_in = tmp_dir & "\tmp_Fit_Calc\C_tmp.in"
        ' Both paths go to the solver unchanged as arguments; the output path is read back only
        ' after the solver has exited.
        tmp_file_out = tmp_dir & "\tmp_Fit_Calc\C_tmp.out"

        ' Deleting and recreating the folder means a C_tmp.out left by an earlier fit cannot be
        ' read as this run's result; the 500 ms pause gives the deletion time to finish before the
        ' folder is created again.
        If Not ist_Folder_vorhanden(tmp_dir & "\tmp_Fit_Calc") Then
            erstelle_dir(tmp_dir & "\tmp_Fit_Calc")
        Else
            delete_folder(tmp_dir & "\tmp_Fit_Calc")
            System.Threading.Thread.Sleep(500)
            erstelle_dir(tmp_dir & "\tmp_Fit_Calc")
        End If

        ' Rows are split on CRLF only. Fields inside a row split on comma, space or tab with empty
        ' entries dropped, so "1,  2" gives the two fields "1" and "2".
        strArray = Split(Kondensator_Fit__TextBox_Daten_out.Text, vbCrLf, , vbBinaryCompare)
        strSearchArray = {",", " ", vbTab}
        System.Threading.Thread.Sleep(100)

        '***************************************************************************************************
        'erzeuge Daten für  PRE fit des Leistungsarrays
        Dim Settings_Pfad As String

        Settings_Pfad = tmp_dir & "\tmp_Fit_Calc\C_Fit_Settings.ini"
        ' The settings file must exist before the solver starts, because its path is the solver's
        ' fourth argument.
        erzeuge_Fit_Settings(Settings_Pfad)
        '***************************************************************************************************

        Dim fileStream_in As New System.IO.FileStream(tmp_file_in, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        Dim streamWriter_in As New StreamWriter(fileStream_in)

        ReDim Daten(0)
        Modelle__TextBox_Status.AppendText("Erzeuge Daten Array..." & vbCrLf)
        Nachricht_short_text_Modelle = "create data array .. "
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

        Try
        For i = 0 To UBound(strArray)

            ' Blank lines are skipped, but the first row whose first field is not numeric ends the
            ' loop. A header line at the top therefore leaves no data at all.
            If strArray(i).Length < 1 Then
                Continue For
            End If

            ' Each row needs at least two fields. With only one, reading strSplit(1) raises; the
            ' Finally still closes the file before the exception leaves the method.
            strSplit = strArray(i).Split(strSearchArray, StringSplitOptions.RemoveEmptyEntries)

            If Not IsNumeric(strSplit(0)) Then
                Exit For
            End If

            'schreibe Werte in die Datei 
            'x sind Index Werte eins eins hochzählend 0,1,2,..
            'y Werte sind die Leistungs Werte aus 
            streamWriter_in.WriteLine(strSplit(0).ToString + vbTab + strSplit(1).ToString)

            'Daten(0) = index
            'Daten(1) = y wert Leistung
            Daten(UBound(Daten)) = strSplit(0)
            ' Daten keeps the first column of each row. After rows "0 1.2" and "1 1.5" it holds
            ' {0, 1, spare}.
            ReDim Preserve Daten(UBound(Daten) + 1)

        Next
        Finally

        ' Closing the writer flushes the buffered rows, so the solver sees the complete file.
        streamWriter_in.Close()
        fileStream_in.Close()
        streamWriter_in.Dispose()
        fileStream_in.Dispose()
        End Try

        ' Drops the spare slot. If no row was accepted, the upper bound goes from 0 to -1 and
        ' Daten becomes an empty array.
        ReDim Preserve Daten(UBound(Daten) - 1)

        '***************************************************************************************************
        'rufe Programm auf, welches Fit für des Leistungsarray durchführt

        System.Threading.Thread.Sleep(200)
        Modelle__TextBox_Status.AppendText("Start, Pre Fit mit TANH- Funktion.." & vbCrLf)
        Nachricht_short_text_Modelle = "start pre fit with TANH- function..."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

        tmp_dir = Application.StartupPath
        Dim processname As String = tmp_dir & "\Solver\Fit_Solver.exe"

        'prepare process, start, wait for end or kill it after defined time
        Dim objProcess As Process = New Process()
        Dim i_Process As Integer

        Dim preProcess_arguments As String = ""
        Dim strArray_3() As String

        ' Only the first four slots are filled. The remaining slots are Nothing, which VB compares
        ' equal to "", so the argument loop stops at slot 4.
        ReDim strArray_3(99)

        'Eigenen Prozessnamen setzen , um später über die Mozarch exe abzufragen 
        'ob der Prozess  abgeschlossen ist
        strArray_3(0) = "Fit_Kondensator"
        strArray_3(1) = tmp_file_in
        strArray_3(2) = tmp_file_out
        strArray_3(3) = Settings_Pfad

        For i_Process = 0 To UBound(strArray_3)
            If strArray_3(i_Process) = "" Then
                Exit For
            End If

            ' Each argument is wrapped in quotes so paths with spaces stay whole. The result reads
            ' "Fit_Kondensator" "...C_tmp.in" "...C_tmp.out" "...C_Fit_Settings.ini" followed by a
            ' trailing space.
            preProcess_arguments = preProcess_arguments & """" & strArray_3(i_Process) & """" & " "
        Next

        objProcess.StartInfo.FileName = processname
        objProcess.StartInfo.Arguments = preProcess_arguments
        objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal 'Normal  'Hidden
        objProcess.StartInfo.UseShellExecute = False
        ' CreateNoWindow applies here because UseShellExecute is False.
        objProcess.StartInfo.CreateNoWindow = True

        Modelle__TextBox_Status.Refresh()
        objProcess.StartInfo.Verb = "RUNASADMIN"
        objProcess.Start()

        ' The solver gets at most 5 seconds. On timeout it is killed, the error flag is set and
        ' the method returns without reading output, so the tree and plot stay unchanged.
        If objProcess.WaitForExit(5000) = False Then
            objProcess.Kill()
            Modelle__TextBox_Status.AppendText("time out, es wurde keine Lösung gefunden .." & vbCrLf)
            Nachricht_short_text_Modelle = "time out no solution found..."
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 2
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = True
            objProcess.Close()
            Exit Sub
        End If

        objProcess.WaitForExit(50)
        objProcess.Close()

        Modelle__TextBox_Status.AppendText("Ende, Pre Fit mit TANH- Funktion.." & vbCrLf)
        Nachricht_short_text_Modelle = "end, Pre Fit with TANH- function.."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

        '---------------------------------------------
        'lade das Ergebnis des Fit Output 
        'springe zum Schluß der Datei in die letzten gemessenen Daten 
        System.Threading.Thread.Sleep(200)

        Dim dataIn_OUT() As String = Nothing
        Try

            ' Any read failure, such as a missing output file, becomes Nothing, so a single check
            ' below covers both missing and unreadable output.
            dataIn_OUT = File.ReadAllLines(tmp_file_out)

        Catch ex As Exception

            dataIn_OUT = Nothing

        End Try


        If IsNothing(dataIn_OUT) Then
            MessageBox.Show("Datei konnte nicht gelesen werden ! ", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = True
            Exit Sub
        End If

        Dim arraysize_OUT As Integer = UBound(dataIn_OUT)
        Dim error_recognized As Boolean = False

        'äh naja die Struktur vom Anfang hier ist Mist 
        'aber bleibt erst mal 
        For i_Process = 0 To arraysize_OUT
            ' Output lines are echoed to the status box until the first line containing "Error".
            ' That line stops the echo, and the whole success branch, including the new node, is
            ' skipped.
            Modelle__TextBox_Status.AppendText(dataIn_OUT(i_Process) & vbCrLf)
            If InStr(dataIn_OUT(i_Process), "Error") > 0 Then
                error_recognized = True
                Exit For
            End If
        Next

        If error_recognized = False Then

            Dim Koeffizient_0 As Double
            Dim Koeffizient_1 As Double

            For i_Process = 0 To arraysize_OUT
                If InStr(dataIn_OUT(i_Process), "Koeffizient[0] = ") > 0 Then
                    ' The prefix is stripped and the remainder converted implicitly to Double
                    ' using the current culture. If a coefficient line appears twice, the last one
                    ' wins. If it is absent, the coefficient stays 0.
                    Koeffizient_0 = Replace(dataIn_OUT(i_Process), "Koeffizient[0] = ", "")
                End If
                If InStr(dataIn_OUT(i_Process), "Koeffizient[1] = ") > 0 Then
                    Koeffizient_1 = Replace(dataIn_OUT(i_Process), "Koeffizient[1] = ", "")
                End If
            Next

            'fülle Kondensator Fit für den Button 2 aus !
            Dim Koeffizient_0_string As String
            Dim Koeffizient_1_string As String
            'lade Koeffizient 
            If Modelle_Kondensator_CheckBox1.Checked = True Then
                ' The "E" format with the invariant culture turns 0.00123 into "1.230000E-003".
                ' When the checkbox is ticked, Zahl_NachkommaStellen_Begrenzen then limits the
                ' decimals to the count in TextBox7.
                Koeffizient_0_string = Zahl_NachkommaStellen_Begrenzen(Koeffizient_0.ToString("E", CultureInfo.InvariantCulture), Modelle_Kondensator_TextBox7.Text)
                Koeffizient_1_string = Zahl_NachkommaStellen_Begrenzen(Koeffizient_1.ToString("E", CultureInfo.InvariantCulture), Modelle_Kondensator_TextBox7.Text)
            Else
                Koeffizient_0_string = Koeffizient_0.ToString("E", CultureInfo.InvariantCulture)
                Koeffizient_1_string = Koeffizient_1.ToString("E", CultureInfo.InvariantCulture)
            End If

            Modelle_Kondensator_TextBox8.Text = Nothing
            Dim x_data() As Double
            Dim y1_data() As Double
            Dim x_data_temp As Double
            Dim x_start As Double
            Dim x_ende As Double
            Dim x_step As Double

            ' Unticked, the curve is evaluated at the x values read from the input rows. Ticked,
            ' it uses an even grid instead. Start 0, end 1, step 0.25 gives Number_of_Steps 4 and
            ' the five points 0, 0.25, 0.5, 0.75 and 1. CType rounds a fractional step count to
            ' the nearest integer.
            If Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Checked = False Then
                x_data = Daten.Clone
                y1_data = Daten.Clone
            Else
                x_start = CType(Modelle_Melde_Fenster.Modelle_Kondensator_X_Start_TextBox1.Text, Double)
                x_ende = CType(Modelle_Melde_Fenster.Modelle_Kondensator_X_Ende_TextBox1.Text, Double)
                x_step = CType(Modelle_Melde_Fenster.Modelle_Kondensator_X_Step_TextBox1.Text, Double)
                Dim Number_of_Steps As Integer = CType((x_ende - x_start) / x_step, Integer)
                '
                x_data_temp = x_start
                ReDim x_data(Number_of_Steps)
                ReDim y1_data(Number_of_Steps)

                For l = 0 To Number_of_Steps
                    x_data(l) = x_data_temp
                    y1_data(l) = 0
                    x_data_temp = x_data_temp + x_step
                Next

            End If

            Dim epsilon_0 As Double
            Dim epsilon_r As Double
            Dim epsilon As Double
            Dim Zeit_onset As Double
            epsilon_0 = 8.85E-12
            epsilon_r = 3500 'Zirkonaniumdioxid
            epsilon_r = CType(Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text, Double)
            ' epsilon is the part of the permittivity above vacuum. Both epsilon_r and Zeit_onset
            ' end up with the values from Modelle_Melde_Fenster, replacing the defaults assigned
            ' just before them.
            epsilon = epsilon_0 * (epsilon_r - 1)
            Zeit_onset = 0.0000005
            Zeit_onset = CType(Modelle_Melde_Fenster.Kondensator_Fit_a3_TextBox4.Text, Double)

            'Berechne für die x Datenwerte die anzupassende y  Werte 
            For l = 0 To UBound(x_data)
                ' With u = Zeit_onset*x/Koeffizient_0, this equals Koeffizient_1*(epsilon_0 +
                ' epsilon*tanh(u)/u). For small u the ratio tends to 1, giving about
                ' Koeffizient_1*(epsilon_0+epsilon). For large u it falls roughly as 1/u. An x of
                ' 0 produces 0/0, which gives NaN.
                y1_data(l) = (epsilon_0 + epsilon / Zeit_onset * Math.Tanh(Zeit_onset * x_data(l) / Koeffizient_0) / (x_data(l) / Koeffizient_0)) * Koeffizient_1
            Next

            'Unselektiere alle bereits selektierten Knoten in diesem TreeView
            For Each s In TreeView_Modelle_parameter.Nodes
                ' Every top-level node is cleared and recoloured white on black, so the new node
                ' below is the only one shown in the selected colours.
                TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(s)
                s.BackColor = System.Drawing.Color.White
                s.ForeColor = System.Drawing.Color.Black
            Next
            TreeView_Modelle_parameter.SelectedNode = Nothing


            'zähle wie viele Unterknoten vorhanden sind 
            'z.B. würde bedeuten viele ungerade Farbauswahllisten Indizes zu bedienen 
            'verursacht bei der Akzeptanten Bergechnung Probleme 
            'Anzahl Array Elemente auslesen und als Index für Farbauswahl benutzen
            Dim Unterknotenanzahl As Integer = 0
            Dim Arraygröße As Integer

            Dim Node_temp As My_Modelle_Node

            ' Counts every descendant of the first root's children. That count picks the entry in
            ' the line colour, width and style tables. For example, 3 descendants give index 3,
            ' and any count past the upper bound of Linien_Farben_Modelle falls back to 0.
            For Each node In TreeView_Modelle_parameter.Nodes(0).Nodes
                Unterknotenanzahl += node.GetNodeCount(True)
            Next

            Arraygröße = Unterknotenanzahl

            Node_temp = New My_Modelle_Node
            Node_temp.Text = "Kondensator Fit 2 koeffizienten"
            Node_temp.Name = "Unterknoten_0_x"
            Node_temp.Tag = "Kondensator Fit aus " & aktueller_Node_Kondensator.Text
            'Setze Typ des Fittings
            Node_temp.Modelle_Fitting_Typ = "Kondensator Fit"

            Dim Fit_Koeffizienten(1) As Double
            Fit_Koeffizienten(0) = Koeffizient_0
            Fit_Koeffizienten(1) = Koeffizient_1
            ' The node stores the coefficients, Er, a3 and both data arrays, so the curve can be
            ' redrawn later without rerunning the solver. The arrays are assigned by reference,
            ' not copied.
            Node_temp.Modelle_Fitting_Koeffizienten = Fit_Koeffizienten

            ' TextBox8 was cleared earlier in this branch, so this stores its emptied text.
            Node_temp.Modelle_Fitting_String_Kondensator = Modelle_Kondensator_TextBox8.Text
            Node_temp.Modelle_Fitting_Kondensator_Er = CType(Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text, Double)
            Node_temp.Modelle_Fitting_Kondensator_a3 = CType(Modelle_Melde_Fenster.Kondensator_Fit_a3_TextBox4.Text, Double)
            Node_temp.Modelle_x_data_Node = x_data
            Node_temp.Modelle_y1_data_Node = y1_data

            'falls es mehr nodes geben kann als Farben List Elemente vorhanden sind  
            If Arraygröße > UBound(Linien_Farben_Modelle) Then
                Arraygröße = 0
            End If

            'weise dem Unterknoten die Farbe zu 
            Node_temp.Modelle_data_Node_Strich_Farbe = Linien_Farben_Modelle(Arraygröße)
            Node_temp.Modelle_data_Node_Strich_Dicke = Linien_Dicke_Modelle(Arraygröße)
            Node_temp.Modelle_data_Node_Strich_Art = Linien_Art_Modelle(Arraygröße)

            Node_temp.BackColor = Knoten_Selektiert_Back_Farbe
            Node_temp.ForeColor = Knoten_Selektiert_Fore_Farbe

            Node_temp.Modelle_Daten_Typ = "Capacitor_UnterKnoten_Daten"

            'füge dem Kondensator einen neuen Unterknoten hinzu
            aktueller_Node_Kondensator.Parent.Nodes.Add(Node_temp)
            'öffne die ganze Nodes struktur
            TreeView_Modelle_parameter.Nodes.Item(0).Expand()

            ' The shared flag is reset to False and that value is passed to the redraw of
            ' Modelle_Kondensator_PictureBox1.
            zeichne_alle_Unterknoten_bei_einem_Kondensator = False
            Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)

        End If

    End Sub

#End Region


End Class
