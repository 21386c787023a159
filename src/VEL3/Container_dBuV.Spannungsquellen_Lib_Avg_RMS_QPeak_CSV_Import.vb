' Turns a frequency list into a SPICE subcircuit of sine sources, and imports CSV files. The
' frequencies are taken from x_data_Node and the levels from y2, y3 or y4, converted as dBµV. The
' three LIB writers differ only in the level array they read and their header text: y2 for
' average, y3 for RMS, y4 for quasi-peak. Each writes header comments, then .subckt with pins 1
' and 2, then one source per frequency point chained in series through internal nodes 10, 11, ...,
' then .ends. The two menu handlers read each selected CSV through RE_load_sim_results_Neu, stop
' the whole selection at the first reported message, and pass data that
' check_Daten_für_dBuV_F_Bereich rejects with False on to erzeuge_einen_Knoten_Ergebnis_dBuV.
Imports System.Math
Imports System.Numerics

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' kopiert eine File als LIB-Datei
    ''' </summary>
    Public Sub diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_avg_werte_ohne_Phase(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)

        'aus den Daten müssen folgende File erzeugt werden

        'File erstellen
        Dim path_name As String = path + filename + ".lib"
        'file erstellen
        Dim Dateiname As New System.IO.FileStream(path_name, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        'Datei überschreiben
        Dim Datei As New System.IO.StreamWriter(Dateiname)
        'Datei beschbeviten
        Datei.WriteLine("*******" & "from VEL3 avg export without phase")
        ' The export time goes only into a comment line, so nothing else in the file depends on
        ' it.
        Datei.WriteLine("*******" & Date.Now)
        Datei.WriteLine("*******")
        'anzahl Spannungsquelle reinschreiben
        Datei.WriteLine("*******" & "voltage source : " & CStr(UBound(SignalFrequenz_Array.x_data_Node) + 1))
        Datei.WriteLine("*******")
        ' The SINE parameter order listed here is the order every source line below follows:
        ' offset 0, amplitude, frequency, delay 0, theta 0, phase.
        Datei.WriteLine("*******" & "voltage source format : Vx node1 node2 SINE(<DC offset> <amp> <Freq> <t delay> <Theta> <phase>)")
        ' The subcircuit is named after the file name. The path above is joined by plain
        ' concatenation, so path must already end with a directory separator.
        Datei.WriteLine(".subckt " & filename & " 1 2")

        ' Source Vk (k = i + 1) runs from node 10 + i - 1 to node 10 + i, except that the first
        ' starts at pin 1 and the last ends at pin 2. With three points this gives V1 1 10, V2 10
        ' 11, V3 11 2. For an empty array UBound is -1, the loop is skipped and the subcircuit
        ' holds no source, while the header reports 0.
        Dim i As Integer
        '100eMhz ist eine notation (eigendefinition)
        'V1 1 0 Sine(0 1 1e6 0 0 0)
        'V1 1 0 Sine(0 .1 100e6 0 0 0)

        For i = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            'für die erste Frequenz muss ein anderer eintrag vorhanden sein
            Select Case i
                ' Case 0 is tested before the UBound case, so a single point lands here and the If
                ' on the node picks pin 2, giving V1 1 2.
                Case 0
                    ' Only the first point can become a DC line; a zero frequency at any later
                    ' index still gets a SINE term with frequency 0.
                    If SignalFrequenz_Array.x_data_Node(i) * 1000000.0 = 0 Then
                        ' The DC line holds the value 10^(dB/20) scaled from µV to V and has no SINE term.
                        Datei.WriteLine("V" & CStr(i + 1) & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), "2", CStr(10 + i)) & " " & CStr(10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y2_data_Node(i)) / 20)))
                    Else
                        ' The amplitude is sqrt(2) times the level in volts, and the frequency is
                        ' x times 1e6. Example: 60 dB and x = 0.15 give 10^(60/20) = 1000 µV =
                        ' 1e-3 V, so the amplitude is about 1.414e-3 and the frequency 150000. The
                        ' last field, CDbl("0") + 90, is always 90.
                        Datei.WriteLine("V" & CStr(i + 1) & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), "2", CStr(10 + i)) & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y2_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")

                    End If
                ' Reached only when there are at least two points; this source runs from the
                ' previous internal node to pin 2.
                Case UBound(SignalFrequenz_Array.x_data_Node)
                    Datei.WriteLine("V" & CStr(i + 1) & " " & CStr(10 + i - 1) & " 2" & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y2_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")
                Case Else
                    ' Middle points have both ends on internal nodes, and node 10 + i is shared
                    ' with the next source, which keeps the chain unbroken.
                    Datei.WriteLine("V" & CStr(i + 1) & " " & CStr(10 + i - 1) & " " & CStr(10 + i) & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y2_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")
            End Select

        Next
        ' Datei.Close below flushes the writer's buffer, so without it the last lines, including
        ' .ends, could be missing from the file.
        Datei.WriteLine(".ends")
        'Datei Sichern
        Datei.Close()
        ' Closing the writer already closed the FileStream it wraps, so this Close and the Dispose
        ' calls after it do nothing further.
        Dateiname.Close()
        Datei.Dispose()
        Dateiname.Dispose()

    End Sub

    Private Sub speicher_Zeit_Daten_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Export_Data.Click

    End Sub


    ''' <summary>
    ''' kopiert eine File als LIB-Datei
    ''' </summary>
    Public Sub diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_rms_werte_ohne_Phase(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)

        'aus den Daten müssen folgende File erzeugt werden

        'File erstellen
        Dim path_name As String = path + filename + ".lib"
        'file erstellen
        Dim Dateiname As New System.IO.FileStream(path_name, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        'Datei überschreiben
        Dim Datei As New System.IO.StreamWriter(Dateiname)
        'Datei beschbeviten
        Datei.WriteLine("*******" & "from VEL3 rms export without phase")
        ' The RMS writer matches the average writer line for line except that it reads y3, so a
        ' change to the line format has to be made in all three writers.
        Datei.WriteLine("*******" & Date.Now)
        Datei.WriteLine("*******")
        'anzahl Spannungsquelle reinschreiben
        Datei.WriteLine("*******" & "voltage source : " & CStr(UBound(SignalFrequenz_Array.x_data_Node) + 1))
        Datei.WriteLine("*******")
        Datei.WriteLine("*******" & "voltage source format : Vx node1 node2 SINE(<DC offset> <amp> <Freq> <t delay> <Theta> <phase>)")
        ' Same pin layout as the other writers: first source on pin 1, last on pin 2.
        Datei.WriteLine(".subckt " & filename & " 1 2")

        Dim i As Integer
        '100eMhz ist eine notation (eigendefinition)
        'V1 1 0 Sine(0 1 1e6 0 0 0)
        'V1 1 0 Sine(0 .1 100e6 0 0 0)

        For i = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            'für die erste Frequenz muss ein anderer eintrag vorhanden sein
            Select Case i
                Case 0
                    If SignalFrequenz_Array.x_data_Node(i) * 1000000.0 = 0 Then
                        ' A DC first point gets no sqrt(2) factor. Example: 0 dB gives 10^0 = 1
                        ' µV, written as 1E-06.
                        Datei.WriteLine("V" & CStr(i + 1) & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), "2", CStr(10 + i)) & " " & CStr(10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y3_data_Node(i)) / 20)))
                    Else
                        ' Example: 40 dB gives 100 µV = 1e-4 V, so the sine amplitude is about
                        ' 1.414e-4.
                        Datei.WriteLine("V" & CStr(i + 1) & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), "2", CStr(10 + i)) & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y3_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")

                    End If
                Case UBound(SignalFrequenz_Array.x_data_Node)
                    ' Last point of the chain, ending on pin 2.
                    Datei.WriteLine("V" & CStr(i + 1) & " " & CStr(10 + i - 1) & " 2" & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y3_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")
                Case Else
                    ' Middle point between nodes 10 + i - 1 and 10 + i.
                    Datei.WriteLine("V" & CStr(i + 1) & " " & CStr(10 + i - 1) & " " & CStr(10 + i) & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y3_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")
            End Select

        Next
        Datei.WriteLine(".ends")
        'Datei Sichern
        Datei.Close()
        Dateiname.Close()
        Datei.Dispose()
        Dateiname.Dispose()

    End Sub


    ''' <summary>
    ''' Imports one or more CSV files picked by the user, each read and, if accepted, handed to
    ''' erzeuge_einen_Knoten_Ergebnis_dBuV.
    ''' </summary>
    Private Sub FromCSVDataFreqMAGPeakToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromCSVDataFreqMAGPeakToolStripMenuItem.Click

        Linke_Maus_Taste_blockiert = True

        ' The start value "0" is replaced by "CSV_Daten" before each read.
        Dim Signal_name_von_Resultat As String = "0"   'dient zum zuordnen der Resultate

        'Titel
        OpenFileDialog1.Title = "import a csv file"
        OpenFileDialog1.FileName = "Select a csv file"
        'nur Files im angebeben Pfad
        OpenFileDialog1.Filter = "csv files (*.csv)|*.csv"
        OpenFileDialog1.FilterIndex = 1
        'das zuletzt geöffnete verzeichniss wieder öffnen
        OpenFileDialog1.RestoreDirectory = True
        ' With Multiselect, FileNames holds every chosen path, and the loop below walks them in
        ' that order.
        OpenFileDialog1.Multiselect = True  'mehrere Files können selektiert werden

        ' These arrays are declared once outside the file loop and handed to the reader for every
        ' file in turn.
        Dim rs_x As Decimal() = Nothing
        Dim rs_y As Decimal() = Nothing
        Dim rs_y2 As Decimal() = Nothing
        Dim rs_y3 As Decimal() = Nothing
        Dim rs_y4 As Decimal() = Nothing
        Dim rs_label As String() = Nothing

        Dim i As Integer
        ' Every file imported here is passed with the same Node_Name "Datei"; only the file name
        ' without extension differs between them.
        Dim Node_Name As String = "Datei"        'spezielle Node_Namen zum erstellen von LIB Files für die Die Simulation

        ' On Cancel nothing is read and the handler just returns.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'es sind alle Files auszulesen
            For i = 0 To OpenFileDialog1.FileNames.Length - 1

                Nachricht_short_text_dBuv = "import data : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i))
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                ' Symbol 2 marks the progress line; the error path below uses 5 or 4.
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Signal_name_von_Resultat = "CSV_Daten"
                Dim message_error1 As String = ""

                'auslesen und entpacken
                RE_load_sim_results_Neu(OpenFileDialog1.FileNames(i), Signal_name_von_Resultat, rs_x, rs_y, rs_y2, rs_y3, rs_y4, rs_label, message_error1, False)   'Resultate lesen in arrays

                If message_error1 <> "" Then
                    ' A message containing "Error" gets symbol 5, any other non-empty message
                    ' symbol 4; either way the import stops.
                    If InStr(message_error1, "Error") <> 0 Then
                        Nachricht_symbol_dBuv = 5
                    Else
                        Nachricht_symbol_dBuv = 4
                    End If

                    Nachricht_short_text_dBuv = message_error1
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Label1_dBuV.Visible = False
                    Label2_dBuV.Visible = False
                    ProgressBar1_dBuV.Visible = False
                    ProgressBar2_dBuV.Visible = False
                    ' Exit Sub ends the whole handler, so files after the failing one are not
                    ' read, while files imported earlier stay imported.
                    Exit Sub

                End If

                'nur Daten dazupacken wenn es sich auch um Datenfiles handelt
                If check_Daten_für_dBuV_F_Bereich(rs_x, rs_y, rs_y2) = False Then


                    'die Einstellungen transferieren von dem aus das Signalgenerator_Signal bestimmt werden
                    Dim y1_Daten_min As Decimal = 1000000000000000D
                    ' The minimum seeds start at 1e15 and the maximum seeds at 1e-15, and are
                    ' passed alongside each array.
                    Dim y1_Daten_max As Decimal = 0.000000000000001D
                    Dim y2_Daten_min As Decimal = 1000000000000000D
                    Dim y2_Daten_max As Decimal = 0.000000000000001D

                    Dim y3_Daten_min As Decimal = 1000000000000000D
                    Dim y3_Daten_max As Decimal = 0.000000000000001D
                    Dim y4_Daten_min As Decimal = 1000000000000000D
                    Dim y4_Daten_max As Decimal = 0.000000000000001D


                    ' An empty phase_name and the "import data" message text are the only
                    ' differences from the handler below.
                    Dim phase_name As String = ""
                    'hier aufpacken
                    erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)), Node_Name, "Settings noch hinzufügen", rs_x, rs_y, y1_Daten_min, y1_Daten_max, rs_y2, y2_Daten_min, y2_Daten_max, rs_y3 _
                                                       , y3_Daten_min, y3_Daten_max, rs_y4, y4_Daten_min, y4_Daten_max, rs_label, phase_name)

                    ' Only the text is changed here; the label's visibility is not touched.
                    Label1_dBuV.Text = "import csv end..!"

                    ' This runs on the UI thread, so each imported file holds the form
                    ' unresponsive for 200 ms.
                    System.Threading.Thread.Sleep(200)

                End If

            Next 'for files

        End If 'for filename

    End Sub


    ''' <summary>
    ''' Same flow as the handler above, except for the "import csv data" message and passing "phase"
    ''' as phase_name.
    ''' </summary>
    Private Sub import_Freq_MAG_Phase_DataToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles import_Freq_MAG_Phase_DataToolStripMenuItem.Click

        Linke_Maus_Taste_blockiert = True

        Dim Signal_name_von_Resultat As String = "0"   'dient zum zuordnen der Resultate

        'Titel
        OpenFileDialog1.Title = "import a csv file"
        OpenFileDialog1.FileName = "Select a csv file"
        'nur Files im angebeben Pfad
        OpenFileDialog1.Filter = "csv files (*.csv)|*.csv"
        OpenFileDialog1.FilterIndex = 1
        'das zuletzt geöffnete verzeichniss wieder öffnen
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = True  'mehrere Files können selektiert werden

        Dim rs_x As Decimal() = Nothing
        Dim rs_y As Decimal() = Nothing
        Dim rs_y2 As Decimal() = Nothing
        Dim rs_y3 As Decimal() = Nothing
        Dim rs_y4 As Decimal() = Nothing
        Dim rs_label As String() = Nothing

        Dim i As Integer
        Dim Node_Name As String = "Datei"        'spezielle Node_Namen zum erstellen von LIB Files für die Die Simulation

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'es sind alle Files auszulesen
            For i = 0 To OpenFileDialog1.FileNames.Length - 1

                Nachricht_short_text_dBuv = "import csv data : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i))
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Signal_name_von_Resultat = "CSV_Daten"
                Dim message_error1 As String = ""

                'auslesen und entpacken
                RE_load_sim_results_Neu(OpenFileDialog1.FileNames(i), Signal_name_von_Resultat, rs_x, rs_y, rs_y2, rs_y3, rs_y4, rs_label, message_error1, False)   'Resultate lesen in arrays

                If message_error1 <> "" Then
                    ' The message is checked for "Error" exactly as in the handler above, and both
                    ' outcomes end the import.
                    If InStr(message_error1, "Error") <> 0 Then
                        Nachricht_symbol_dBuv = 5
                    Else
                        Nachricht_symbol_dBuv = 4
                    End If

                    Nachricht_short_text_dBuv = message_error1
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    Label1_dBuV.Visible = False
                    Label2_dBuV.Visible = False
                    ProgressBar1_dBuV.Visible = False
                    ProgressBar2_dBuV.Visible = False
                    ' Files after the failing one are skipped; earlier files remain imported.
                    Exit Sub

                End If


                'nur Daten dazupacken wenn es sich auch um Datenfiles handelt
                If check_Daten_für_dBuV_F_Bereich(rs_x, rs_y, rs_y2) = False Then


                    'die Einstellungen transferieren von dem aus das Signalgenerator_Signal bestimmt werden
                    Dim y1_Daten_min As Decimal = 1000000000000000D
                    Dim y1_Daten_max As Decimal = 0.000000000000001D
                    Dim y2_Daten_min As Decimal = 1000000000000000D
                    Dim y2_Daten_max As Decimal = 0.000000000000001D

                    Dim y3_Daten_min As Decimal = 1000000000000000D
                    Dim y3_Daten_max As Decimal = 0.000000000000001D
                    Dim y4_Daten_min As Decimal = 1000000000000000D
                    Dim y4_Daten_max As Decimal = 0.000000000000001D


                    ' This non-empty name is what separates this import from the Freq/MAG/Peak
                    ' import above.
                    Dim phase_name As String = "phase"
                    'hier aufpacken
                    erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)), Node_Name, "Settings noch hinzufügen", rs_x, rs_y, y1_Daten_min, y1_Daten_max, rs_y2, y2_Daten_min, y2_Daten_max, rs_y3 _
                                                       , y3_Daten_min, y3_Daten_max, rs_y4, y4_Daten_min, y4_Daten_max, rs_label, phase_name)

                    Label1_dBuV.Text = "import csv end..!"

                    ' Blocks the UI thread for 200 ms per imported file.
                    System.Threading.Thread.Sleep(200)

                End If

            Next 'for files

        End If 'for filename

    End Sub


    ''' <summary>
    ''' kopiert eine File als LIB-Datei
    ''' </summary>
    Public Sub diskrete_Spannungsquellen_Freq_MAG_Phase_LIB_file_erstellen_qpeak_werte_ohne_Phase(ByVal path As String, ByVal filename As String, ByVal SignalFrequenz_Array As My_dBuV_Node)

        'aus den Daten müssen folgende File erzeugt werden

        'File erstellen
        Dim path_name As String = path + filename + ".lib"
        'file erstellen
        Dim Dateiname As New System.IO.FileStream(path_name, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        'Datei überschreiben
        Dim Datei As New System.IO.StreamWriter(Dateiname)
        'Datei beschbeviten
        Datei.WriteLine("*******" & "from VEL3 quasi peak export without phase")
        ' The quasi-peak writer reads y4 and otherwise matches the other two writers.
        Datei.WriteLine("*******" & Date.Now)
        Datei.WriteLine("*******")
        'anzahl Spannungsquelle reinschreiben
        Datei.WriteLine("*******" & "voltage source : " & CStr(UBound(SignalFrequenz_Array.x_data_Node) + 1))
        Datei.WriteLine("*******")
        Datei.WriteLine("*******" & "voltage source format : Vx node1 node2 SINE(<DC offset> <amp> <Freq> <t delay> <Theta> <phase>)")
        ' Pins 1 and 2 again carry the sum of all chained sources.
        Datei.WriteLine(".subckt " & filename & " 1 2")

        Dim i As Integer
        '100eMhz ist eine notation (eigendefinition)
        'V1 1 0 Sine(0 1 1e6 0 0 0)
        'V1 1 0 Sine(0 .1 100e6 0 0 0)

        For i = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            'für die erste Frequenz muss ein anderer eintrag vorhanden sein
            Select Case i
                Case 0
                    If SignalFrequenz_Array.x_data_Node(i) * 1000000.0 = 0 Then
                        ' DC case for the quasi-peak level, with no sqrt(2) factor.
                        Datei.WriteLine("V" & CStr(i + 1) & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), "2", CStr(10 + i)) & " " & CStr(10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y4_data_Node(i)) / 20)))
                    Else
                        ' Example: 80 dB gives 10^4 µV = 0.01 V, so the sine amplitude is about
                        ' 0.01414.
                        Datei.WriteLine("V" & CStr(i + 1) & " 1 " & If(i = UBound(SignalFrequenz_Array.x_data_Node), "2", CStr(10 + i)) & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y4_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")

                    End If
                Case UBound(SignalFrequenz_Array.x_data_Node)
                    ' Closes the chain on pin 2.
                    Datei.WriteLine("V" & CStr(i + 1) & " " & CStr(10 + i - 1) & " 2" & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y4_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")
                Case Else
                    ' Middle sources link node 10 + i - 1 to node 10 + i.
                    Datei.WriteLine("V" & CStr(i + 1) & " " & CStr(10 + i - 1) & " " & CStr(10 + i) & " SINE(0 " & CStr(Sqrt(2) * 10 ^ -6 * Pow(10, CDbl(SignalFrequenz_Array.y4_data_Node(i)) / 20)) & " " & CStr(SignalFrequenz_Array.x_data_Node(i) * 1000000.0) & " 0 0 " & CStr(CDbl("0") + 90) & ")")
            End Select

        Next
        ' The stream must still be closed after .ends so the buffered lines reach the file.
        Datei.WriteLine(".ends")
        'Datei Sichern
        Datei.Close()
        Dateiname.Close()
        Datei.Dispose()
        Dateiname.Dispose()

    End Sub

End Class
