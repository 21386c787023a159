' Imports measurement files from a receiver into the dBuV result tree of Container_dBuV, and also
' returns this dialog's own state to empty. The window title chooses the mode. In ESL3 mode,
' open_ELS3_Files sorts up to four .dat files into peak, avg, qpeak and rms slots by their
' Detector line, and Button1_Click merges those slots into one result node. In EMC32 mode,
' open_EMC32_Files checks the header of each .txt file and collects the accepted paths, and
' Lese_EMC32_Daten_in_Tree turns each path into a clear-write node, a max-hold node, or both. The
' open step must run before the import step, because each import reads only the lists that the
' open step filled. A finished import and the close buttons all hide the form, and VisibleChanged
' then saves the settings and wipes both lists.
Imports System.IO


Public Class dBuV_Melde_Fenster

    'helfer variablen:
    Private Datei_Array(3) As String
    ''' <summary>
    ''' Paths of the EMC32 files accepted by open_EMC32_Files. It always ends with one unused slot
    ''' while files are being added, and it holds a single "" when no file is listed, which is the
    ''' value Start_import_EMC32_Files_Click tests.
    ''' </summary>
    Private import_Datei_Array(0) As String
    ''' <summary>
    ''' Slot flags that run in step with Datei_Array: 0 = MAX PEAK, 1 = AVERAGE, 2 = QUASI PEAK, 3 =
    ''' RMS. Button1_Click reads a slot only when its flag is True, so a path string without its
    ''' flag is ignored.
    ''' </summary>
    Private Datei_Array_zuordnung(3) As Boolean 'für das einlsen mit ESL3
    ''' <summary>
    ''' The highlight colours for the newly selected result node in Button1_Click. Load and
    ''' VisibleChanged both set them, so they are valid before any import runs.
    ''' </summary>
    Private Knoten_Selektiert_Back_Farbe_dBuV As Color 'wird im Form load gesetzt
    Private Knoten_Selektiert_Fore_Farbe_dBuV As Color 'wird im Form load gesetzt
    ''' <summary>
    ''' Set True before each file dialog opens, and set back to False only when the user confirms
    ''' the dialog with OK.
    ''' </summary>
    Private Show_open_File_Dialog As Boolean

    'move
    Private nStartPos As Point
    ''' <summary>
    ''' Drag state shared by both clipboard picture boxes: the control location and the cursor
    ''' position in screen coordinates, both captured on MouseDown. Only one box can be dragged at a
    ''' time, so sharing the fields is enough.
    ''' </summary>
    Private nDragPos As Point
    ''' <summary>
    ''' Reset on each EMC32 selection and set by any rejected or unreadable file; this flag decides
    ''' whether a path is appended to import_Datei_Array.
    ''' </summary>
    Private Import_EMC32_ist_ein_fehler_vorhanden As Boolean = False

    ''' <summary>
    ''' Hides the three panels that other windows dock into this form, so that the next caller
    ''' starts from an undocked layout.
    ''' </summary>
    Private Sub dBuV_Melde_Fenster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'set text
        Me.Text = "---"

        'deselect
        Settings_ZeitSignale_Panel1.Visible = False ' deselect
        Settings_ZeitSignale_Panel1.Dock = DockStyle.None ' deselect

        'weiterleitung :
        import_ESL_Datei_Panel1.Visible = False ' deselect
        import_ESL_Datei_Panel1.Dock = DockStyle.None ' deselect

        'weiterleitung :                 
        Settings_Ergebniss_Panel1.Visible = False ' deselect
        Settings_Ergebniss_Panel1.Dock = DockStyle.None ' deselect

        ' Hiding raises VisibleChanged, and its hidden branch saves the settings and clears every
        ' file list. Closing the form therefore never leaves an old selection behind.
        Me.Visible = False

    End Sub

    ''' <summary>
    ''' ESL3 import. Each flagged slot is parsed into its own detector array, missing detectors are
    ''' filled with zeros, and one result node is built in Container_dBuV and then selected and
    ''' drawn. The x axis and the node name come from the last flagged slot that was read, in the
    ''' order peak, avg, qpeak, rms.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        'weiterleitung

        Dim Zeit_name(0 To 25), Meine_Beschreibung As String
        Dim ESL1_Settings_zeilen() As String
        Dim Zeit_daten_peak(), peak_daten_peak(), avg_daten_peak(), quasi_peak_daten_peak(), rms_daten_peak() As Decimal
        Dim i, i1 As Integer
        Dim ESL1_x_y_daten() As Object
        Dim kurze_Dateinamen_Patraktdatei As String
        Dim Name_global_with_button As String

        Dim Daten_Zeit_peak_intervall_x_min, Daten_Zeit_peak_intervall_x_max, Daten_Zeit_peak_intervall_y_min, Daten_Zeit_peak_intervall_y_max As Decimal
        Dim Daten_Zeit_avg_intervall_x_min, Daten_Zeit_avg_intervall_x_max, Daten_Zeit_avg_intervall_y_min, Daten_Zeit_avg_intervall_y_max As Decimal
        Dim y_label As String


        ' Fields may be separated by semicolon, comma, space or tab. Because RemoveEmptyEntries is
        ' used, runs of separators count as one separator.
        Dim trennzeichen_Datei_Array = {";", ",", " ", vbTab}

        Meine_Beschreibung = "Meßempfänger Datei"
        kurze_Dateinamen_Patraktdatei = ""
        Name_global_with_button = ""


        'Dateien lesen: für jeden detektor eine eigene Datei: peak, avg, qpeak, rms. 
        'Wenn es keine Ausgewählte datei gibt dann leer bleiben. wenn ein einlesen einer Datei mißlingt wird nichts ausgelesen..
        '26 zeilen first.

        i1 = 26

        ' i1 starts at 26, and a slot keeps the i1 of the previous slot when its own file has no
        ' "Values" line. If a file has no such line and has fewer than 27 lines, the ReDim bound
        ' below becomes less than -1 and the ReDim throws.
        If Datei_Array_zuordnung(0) = True Then

            'Lese (ESL1) Datei 
            Container_dBuV.Label1_dBuV.Visible = True
            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, start : " & Datei_Array(0) & vbNewLine
            ESL1_Settings_zeilen = System.IO.File.ReadAllLines(Datei_Array(0)) 'schreibe dateidaten in string.

            ' Overwritten by each flagged slot, so the node name is based on the file of the last
            ' slot that was read.
            kurze_Dateinamen_Patraktdatei = nur_FileName_ohne_Extension(Datei_Array(0))
            kurze_Dateinamen_Patraktdatei = CleanFilename(kurze_Dateinamen_Patraktdatei, "")

            For i = 0 To UBound(ESL1_Settings_zeilen)
                If InStr(ESL1_Settings_zeilen(i), "Values") Then
                    i1 = i + 1
                End If
            Next

            Container_dBuV.Label1_dBuV.Text = "verarbeite ESL3- Datei, start"

            Container_dBuV.ProgressBar1_dBuV.Visible = True
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            ' Maximum is the last line index, and Value runs from i1 up to that index, so it never
            ' leaves the range of the bar.
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(ESL1_Settings_zeilen)

            ReDim Zeit_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            ReDim peak_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            'nur daten ausgeben, die nach der "Values"- Zeile kommen.
            For i = i1 To UBound(ESL1_Settings_zeilen)

                ' Lets the progress bar repaint during a long file, because the whole parse runs
                ' on the UI thread.
                My.Application.DoEvents()
                Container_dBuV.ProgressBar1_dBuV.Value = i

                ' Column 0 is the frequency and column 1 is the level. Any further columns are
                ' ignored.
                ESL1_x_y_daten = ESL1_Settings_zeilen(i).Split(trennzeichen_Datei_Array, StringSplitOptions.RemoveEmptyEntries) 'trenne in head, trace etc

                ' The raw frequency is divided by one million to match the f[MHz] column title in
                ' Zeit_name(25). For example, 150000 becomes 0.15.
                Zeit_daten_peak(i - i1) = CDec(ESL1_x_y_daten(0) / (1000000))
                peak_daten_peak(i - i1) = CDec(ESL1_x_y_daten(1))

            Next i

            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, ende" & vbNewLine
            ' Pauses for 200 ms before the label and the bar are hidden again.
            System.Threading.Thread.Sleep(200)
            Container_dBuV.ProgressBar1_dBuV.Visible = False
            Container_dBuV.Label1_dBuV.Visible = False
            Container_dBuV.ProgressBar1_dBuV.Visible = False

        End If


        ' Same parse as the peak slot, but the level goes into avg_daten_peak.
        If Datei_Array_zuordnung(1) = True Then

            'Lese (ESL1) Datei 
            Container_dBuV.Label1_dBuV.Visible = True
            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, start : " & Datei_Array(1) & vbNewLine
            ESL1_Settings_zeilen = System.IO.File.ReadAllLines(Datei_Array(1)) 'schreibe dateidaten in string.

            kurze_Dateinamen_Patraktdatei = nur_FileName_ohne_Extension(Datei_Array(1))
            kurze_Dateinamen_Patraktdatei = CleanFilename(kurze_Dateinamen_Patraktdatei, "")

            For i = 0 To UBound(ESL1_Settings_zeilen)
                If InStr(ESL1_Settings_zeilen(i), "Values") Then
                    i1 = i + 1
                End If
            Next

            Container_dBuV.Label1_dBuV.Text = "verarbeite ESL3- Datei, start"

            Container_dBuV.ProgressBar1_dBuV.Visible = True
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(ESL1_Settings_zeilen)

            ' Zeit_daten_peak is sized and filled again here, which replaces the x axis of the
            ' peak file. The detector arrays keep their own lengths, so files with different line
            ' counts give arrays of different lengths.
            ReDim Zeit_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            ReDim avg_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            'nur daten ausgeben, die nach der "Values"- Zeile kommen.
            For i = i1 To UBound(ESL1_Settings_zeilen)

                My.Application.DoEvents()
                Container_dBuV.ProgressBar1_dBuV.Value = i

                ESL1_x_y_daten = ESL1_Settings_zeilen(i).Split(trennzeichen_Datei_Array, StringSplitOptions.RemoveEmptyEntries) 'trenne in head, trace etc

                Zeit_daten_peak(i - i1) = CDec(ESL1_x_y_daten(0) / (1000000))
                avg_daten_peak(i - i1) = CDec(ESL1_x_y_daten(1))

            Next i

            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, ende" & vbNewLine
            System.Threading.Thread.Sleep(200)
            Container_dBuV.ProgressBar1_dBuV.Visible = False
            Container_dBuV.Label1_dBuV.Visible = False
            Container_dBuV.ProgressBar1_dBuV.Visible = False

        End If


        ' Same parse as the other slots, but the level goes into quasi_peak_daten_peak.
        If Datei_Array_zuordnung(2) = True Then

            'Lese (ESL1) Datei 
            Container_dBuV.Label1_dBuV.Visible = True
            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, start : " & Datei_Array(2) & vbNewLine
            ESL1_Settings_zeilen = System.IO.File.ReadAllLines(Datei_Array(2)) 'schreibe dateidaten in string.

            kurze_Dateinamen_Patraktdatei = nur_FileName_ohne_Extension(Datei_Array(2))
            kurze_Dateinamen_Patraktdatei = CleanFilename(kurze_Dateinamen_Patraktdatei, "")

            For i = 0 To UBound(ESL1_Settings_zeilen)
                If InStr(ESL1_Settings_zeilen(i), "Values") Then
                    i1 = i + 1
                End If
            Next

            Container_dBuV.Label1_dBuV.Text = "verarbeite ESL3- Datei, start"

            Container_dBuV.ProgressBar1_dBuV.Visible = True
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(ESL1_Settings_zeilen)

            ReDim Zeit_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            ReDim quasi_peak_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            'nur daten ausgeben, die nach der "Values"- Zeile kommen.
            For i = i1 To UBound(ESL1_Settings_zeilen)

                My.Application.DoEvents()
                Container_dBuV.ProgressBar1_dBuV.Value = i

                ESL1_x_y_daten = ESL1_Settings_zeilen(i).Split(trennzeichen_Datei_Array, StringSplitOptions.RemoveEmptyEntries) 'trenne in head, trace etc

                Zeit_daten_peak(i - i1) = CDec(ESL1_x_y_daten(0) / (1000000))
                quasi_peak_daten_peak(i - i1) = CDec(ESL1_x_y_daten(1))

            Next i

            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, ende" & vbNewLine
            System.Threading.Thread.Sleep(200)
            Container_dBuV.ProgressBar1_dBuV.Visible = False
            Container_dBuV.Label1_dBuV.Visible = False
            Container_dBuV.ProgressBar1_dBuV.Visible = False

        End If

        ' Same parse as the other slots, but the level goes into rms_daten_peak, and its x axis
        ' replaces the x axis of any earlier slot.
        If Datei_Array_zuordnung(3) = True Then

            'Lese (ESL1) Datei 
            Container_dBuV.Label1_dBuV.Visible = True
            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, start : " & Datei_Array(3) & vbNewLine
            ESL1_Settings_zeilen = System.IO.File.ReadAllLines(Datei_Array(3)) 'schreibe dateidaten in string.

            kurze_Dateinamen_Patraktdatei = nur_FileName_ohne_Extension(Datei_Array(3))
            kurze_Dateinamen_Patraktdatei = CleanFilename(kurze_Dateinamen_Patraktdatei, "")

            For i = 0 To UBound(ESL1_Settings_zeilen)
                If InStr(ESL1_Settings_zeilen(i), "Values") Then
                    i1 = i + 1
                End If
            Next

            Container_dBuV.Label1_dBuV.Text = "verarbeite ESL3- Datei, start"

            Container_dBuV.ProgressBar1_dBuV.Visible = True
            Container_dBuV.ProgressBar1_dBuV.Minimum = 0
            Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(ESL1_Settings_zeilen)

            ReDim Zeit_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            ReDim rms_daten_peak(UBound(ESL1_Settings_zeilen) - i1)
            'nur daten ausgeben, die nach der "Values"- Zeile kommen.
            For i = i1 To UBound(ESL1_Settings_zeilen)

                My.Application.DoEvents()
                Container_dBuV.ProgressBar1_dBuV.Value = i

                ESL1_x_y_daten = ESL1_Settings_zeilen(i).Split(trennzeichen_Datei_Array, StringSplitOptions.RemoveEmptyEntries) 'trenne in head, trace etc

                Zeit_daten_peak(i - i1) = CDec(ESL1_x_y_daten(0) / (1000000))
                rms_daten_peak(i - i1) = CDec(ESL1_x_y_daten(1))

            Next i

            Container_dBuV.Label1_dBuV.Text = "öffne ESL3- Datei, ende" & vbNewLine
            System.Threading.Thread.Sleep(200)
            Container_dBuV.ProgressBar1_dBuV.Visible = False
            Container_dBuV.Label1_dBuV.Visible = False
            Container_dBuV.ProgressBar1_dBuV.Visible = False

        End If

        ' The x axis is only created inside a flagged block, so Nothing here means that no slot
        ' was selected. The labels then report "no file", and the form stays open.
        If IsNothing(Zeit_daten_peak) Then
            peak_data_Label.Text = "no file"
            avg_Data_Label.Text = "no file"
            quasi_peak_data_Label.Text = "no file"
            rms_data_Label.Text = "no file"
            Exit Sub
        End If


        ' Any detector without a file gets an all-zero array with as many entries as the current x
        ' axis, so the node builder always receives four arrays.
        If IsNothing(peak_daten_peak) Then
            ReDim peak_daten_peak(UBound(Zeit_daten_peak))
            For i = 0 To UBound(Zeit_daten_peak)
                peak_daten_peak(i) = 0
            Next i
        End If
        If IsNothing(avg_daten_peak) Then
            ReDim avg_daten_peak(UBound(Zeit_daten_peak))
            For i = 0 To UBound(Zeit_daten_peak)
                avg_daten_peak(i) = 0
            Next i
        End If
        If IsNothing(quasi_peak_daten_peak) Then
            ReDim quasi_peak_daten_peak(UBound(Zeit_daten_peak))
            For i = 0 To UBound(Zeit_daten_peak)
                quasi_peak_daten_peak(i) = 0
            Next i
        End If
        If IsNothing(rms_daten_peak) Then
            ReDim rms_daten_peak(UBound(Zeit_daten_peak))
            For i = 0 To UBound(Zeit_daten_peak)
                rms_daten_peak(i) = 0
            Next i
        End If

        ' A fixed 26-line header block that is passed unchanged to the node builder. Entry 5 and
        ' entry 14 name the import source, and entry 25 is the column title line.
        Zeit_name(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
        Zeit_name(1) = "chksum = &HH00"
        Zeit_name(2) = "scan settings for RE v3.0"
        Zeit_name(4) = "---"
        Zeit_name(5) = "ESL3 import"
        Zeit_name(6) = "|||||0|0|res|res|res|"
        Zeit_name(7) = "|||||0|0|res|res|res|"
        Zeit_name(8) = "|||||0|0|res|res|res|"
        Zeit_name(9) = "|||||0|0|res|res|res|"
        Zeit_name(10) = "|||||0|0|res|res|res|"
        Zeit_name(11) = "|||||0|0|res|res|res|"
        Zeit_name(12) = "|||||0|0|res|res|res|"
        Zeit_name(13) = "|||||0|0|res|res|res|"
        Zeit_name(14) = "results from ESL3"
        Zeit_name(15) = "time signal : ---" ' leerfeld muss vorhanden sein.
        Zeit_name(16) = "---"
        Zeit_name(17) = "0&H000"
        Zeit_name(18) = "1&H000"
        Zeit_name(19) = "2&H000"
        Zeit_name(20) = "3&H000"
        Zeit_name(21) = "4&H000"
        Zeit_name(22) = "5&H000"
        Zeit_name(23) = "6&H000"
        Zeit_name(24) = "7&H000"
        ' The column title row. Its order (f, peak, avg, qpeak, rms) matches the order in which
        ' the arrays are passed to the node builder.
        Zeit_name(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak" & vbTab & vbTab & vbTab & vbTab & vbTab & "avg" & vbTab & vbTab & vbTab & vbTab & vbTab & "qpeak" & vbTab & vbTab & vbTab & vbTab & vbTab & "rms"


        ' Each minimum starts at 1e15 and each maximum at 1e-15. This method hands these values to
        ' erzeuge_einen_Knoten_Ergebnis_dBuV without changing them.
        Daten_Zeit_peak_intervall_x_min = 1000000000000000D
        Daten_Zeit_peak_intervall_x_max = 0.000000000000001D
        Daten_Zeit_peak_intervall_y_min = 1000000000000000D
        Daten_Zeit_peak_intervall_y_max = 0.000000000000001D

        Daten_Zeit_avg_intervall_x_min = 1000000000000000D
        Daten_Zeit_avg_intervall_x_max = 0.000000000000001D
        Daten_Zeit_avg_intervall_y_min = 1000000000000000D
        Daten_Zeit_avg_intervall_y_max = 0.000000000000001D

        y_label = "avg"

        ' get , if data from Pk or  AV data . for name part: 
        Name_global_with_button = Replace(kurze_Dateinamen_Patraktdatei, "Pk", "", 1, -1)
        ' Detector tags are removed from the short file name so that the node is named after the
        ' measurement. "avg" is removed before "av", so "motor_avg" becomes "motor_" and not
        ' "motor_g". With the suffix added next, the result is "motor__ESL3".
        Name_global_with_button = Replace(Name_global_with_button, "pk", "", 1, -1)
        Name_global_with_button = Replace(Name_global_with_button, "avg", "", 1, -1)
        Name_global_with_button = Replace(Name_global_with_button, "av", "", 1, -1)
        Name_global_with_button = Name_global_with_button & "_ESL3"


        ' This call creates one result node that holds all four detector curves, which share the
        ' same x axis.
        Container_dBuV.erzeuge_einen_Knoten_Ergebnis_dBuV(Name_global_with_button, Meine_Beschreibung, "Settings noch hinzufügen", Zeit_daten_peak, peak_daten_peak, Daten_Zeit_peak_intervall_x_min, Daten_Zeit_peak_intervall_x_max, avg_daten_peak, Daten_Zeit_peak_intervall_y_min, Daten_Zeit_peak_intervall_y_max, quasi_peak_daten_peak, Daten_Zeit_avg_intervall_x_min, Daten_Zeit_avg_intervall_x_max, rms_daten_peak, Daten_Zeit_avg_intervall_y_min, Daten_Zeit_avg_intervall_y_max, Zeit_name, y_label)

        ' Top-level node 3 is the result branch. It is expanded so that the new entry can be seen.
        Container_dBuV.TreeView_dBuV.Nodes(3).Expand()
        If Container_dBuV.TreeView_dBuV.Nodes(3).Nodes.Count >= 1 Then
            Container_dBuV.TreeView_dBuV.Nodes(3).BackColor = System.Drawing.Color.White
            Container_dBuV.TreeView_dBuV.Nodes(3).ForeColor = System.Drawing.Color.Black
            ' The colours of every child are reset first, so that after an import only one node
            ' looks selected.
            For Each n As TreeNode In Container_dBuV.TreeView_dBuV.Nodes(3).Nodes
                n.BackColor = System.Drawing.Color.White
                n.ForeColor = System.Drawing.Color.Black
            Next
            ' The last child is highlighted and selected, so the node that was just added becomes
            ' the current one.
            Container_dBuV.TreeView_dBuV.Nodes(3).LastNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
            Container_dBuV.TreeView_dBuV.Nodes(3).LastNode.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
            Container_dBuV.TreeView_dBuV.SelectedNode = Container_dBuV.TreeView_dBuV.Nodes(3).LastNode 'wird gleich unter selektiert. billig
            Container_dBuV.TabControl1.SelectTab(1)
            ' Switches to tab 1 and draws all selected results into PictureBox_dBuV_Ergebnisse, so
            ' the import is shown at once.
            Container_dBuV.alle_Selektierten_Ergebnisse_darstellen_dBuV(Container_dBuV.PictureBox_dBuV_Ergebnisse)
        End If

        'weiterleitung :
        import_ESL_Datei_Panel1.Visible = False ' deselect
        import_ESL_Datei_Panel1.Dock = DockStyle.None ' deselect

        Me.Text = "---"

        ' Hiding starts the reset in VisibleChanged, which clears Datei_Array and the slot flags
        ' for the next import.
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Sets the start state on the first load. The selection reset here is the same one that
    ''' VisibleChanged repeats each time the form is hidden.
    ''' </summary>
    Private Sub dBuV_Melde_Fenster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'weiterleitung

        Knoten_Selektiert_Back_Farbe_dBuV = Color.FromArgb(51, 153, 255)
        Knoten_Selektiert_Fore_Farbe_dBuV = Color.White

        peak_data_Label.Text = "----"
        avg_Data_Label.Text = "----"
        quasi_peak_data_Label.Text = "----"
        rms_data_Label.Text = "----"

        'Array_.
        For i = 0 To 3
            Datei_Array_zuordnung(i) = False
        Next i

        For i = 0 To 3
            Datei_Array(i) = ""
        Next i

        ' Both picture boxes act as drag handles, which is why they get the move cursor and a
        ' visible border.
        time_clipboard_dummy_PictureBox.Cursor = Cursors.SizeAll
        time_clipboard_dummy_PictureBox.BackColor = Color.White
        time_clipboard_dummy_PictureBox.BorderStyle = BorderStyle.FixedSingle

        Ergebniss_clipboard_dummy_PictureBox.Cursor = Cursors.SizeAll
        Ergebniss_clipboard_dummy_PictureBox.BackColor = Color.White
        Ergebniss_clipboard_dummy_PictureBox.BorderStyle = BorderStyle.FixedSingle
        ' A fixed width. VisibleChanged uses Me.Width to center the form on the main window.
        Me.Width = 390

    End Sub

    ''' <summary>
    ''' When the form is hidden, it saves the settings and clears all selections. When it is shown,
    ''' it centers itself on the main window and loads the ini settings.
    ''' </summary>
    Private Sub dBuV_Melde_Fenster_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged

        'weiterleitung
        Knoten_Selektiert_Back_Farbe_dBuV = Color.FromArgb(51, 153, 255)
        Knoten_Selektiert_Fore_Farbe_dBuV = Color.White

        ' The hidden branch is reached through FormClosing, Button1, Button2, Button3 and the end
        ' of the EMC32 import, because each of them sets Visible to False.
        If Me.Visible = False Then ' beim close

            'settings speichern und Array -löschen
            Container_dBuV.Speicher_Settings_aus_Melde_Fenster_dBuV()

            peak_data_Label.Text = "----"
            avg_Data_Label.Text = "----"
            quasi_peak_data_Label.Text = "----"
            rms_data_Label.Text = "----"

            'Array_.
            For i = 0 To 3
                Datei_Array_zuordnung(i) = False
            Next i

            For i = 0 To 3
                Datei_Array(i) = ""
            Next i

            ' Only the first slot is cleared, and the array keeps its size. The Start check looks
            ' only at slot 0, so a later import sees the list as empty.
            import_Datei_Array(0) = ""
            Dateien_zum_Lesen_TextBox1.Clear()
            Dateien_zum_Lesen_TextBox1.Text = "no files in list...."
            Exit Sub

        End If

        ' Centers the form on Hauptfenster. Example: main window Left 100 and Width 1000, with
        ' Me.Width 390, gives 100 + 500 - 195 = 405. Top is also moved up by 2 pixels.
        Me.Left = CInt(Hauptfenster.Left + Hauptfenster.Width / 2 - Me.Width / 2)
        Me.Top = CInt(Hauptfenster.Top + Hauptfenster.Height / 2 - Me.Height / 2 - 2)


        ' Loads the stored dBuV settings each time the form becomes visible, after the form has
        ' been positioned.
        Call Lade_ini_File_dBuV_settings()


        ' Each showing of the form starts the EMC32 mode with an empty list, as the hidden branch
        ' does.
        import_Datei_Array(0) = ""
        Dateien_zum_Lesen_TextBox1.Clear()
        Dateien_zum_Lesen_TextBox1.Text = "no files in list...."
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Waits 200 ms and then hides the form, which starts the reset in VisibleChanged.
        Threading.Thread.Sleep(200)
        Me.Visible = False

    End Sub


    ''' <summary>
    ''' Does the same as Button2: a 200 ms wait, then hiding the form, which resets it.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Threading.Thread.Sleep(200)
        Me.Visible = False
    End Sub


    'Move Punkt Zeit Komprimiert
    Private Sub time_clipboard_dummy_PictureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles time_clipboard_dummy_PictureBox.MouseMove
        ' The cursor is converted to screen coordinates because e.X and e.Y are relative to the
        ' box, which moves during the drag. The box is placed at its start location plus the
        ' screen offset of the cursor. Example: start (10,20), press at (300,400), cursor now at
        ' (310,395), new location (20,15).
        Dim xTemp As Point
        If e.Button = Windows.Forms.MouseButtons.Left Then
            xTemp = time_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))
            time_clipboard_dummy_PictureBox.Location = New Point(nStartPos.X + xTemp.X - nDragPos.X, nStartPos.Y + xTemp.Y - nDragPos.Y)
        End If
    End Sub

    ''' <summary>
    ''' Records the reference points that MouseMove needs. Without a left-button press here,
    ''' MouseMove would use old values.
    ''' </summary>
    Private Sub time_clipboard_dummy_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles time_clipboard_dummy_PictureBox.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = time_clipboard_dummy_PictureBox.Location
            nDragPos = time_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    'move  Punkt Komprimiert
    Private Sub Ergebniss_clipboard_dummy_PictureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles Ergebniss_clipboard_dummy_PictureBox.MouseMove
        ' The same drag calculation as for the time box, using the shared nStartPos and nDragPos
        ' fields.
        Dim xTemp As Point
        If e.Button = Windows.Forms.MouseButtons.Left Then
            xTemp = Ergebniss_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))
            Ergebniss_clipboard_dummy_PictureBox.Location = New Point(nStartPos.X + xTemp.X - nDragPos.X, nStartPos.Y + xTemp.Y - nDragPos.Y)
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared drag reference points for this box. Any earlier drag of the other box is
    ''' overwritten.
    ''' </summary>
    Private Sub Ergebniss_clipboard_dummy_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Ergebniss_clipboard_dummy_PictureBox.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = Ergebniss_clipboard_dummy_PictureBox.Location
            nDragPos = Ergebniss_clipboard_dummy_PictureBox.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' The window title acts as the mode switch. Each branch compares the whole title exactly, so
    ''' any other title opens no dialog.
    ''' </summary>
    Private Sub open_Daten_ToolStripButton2_Click(sender As Object, e As EventArgs) Handles open_Daten_ToolStripButton2.Click
        ' The comparison includes the leading space and the spelling exactly, so it must match the
        ' title assigned to this form for ESL3 import.
        If Me.Text = " import ESL3 files for peak/avarage/...." Then
            open_ELS3_Files()
        End If

        If Me.Text = "import EMC32 files for ...." Then
            open_EMC32_Files()
        End If

    End Sub


    ''' <summary>
    ''' Clears all four slots and their labels, then assigns each chosen .dat file to the detector
    ''' slot named in its Detector line. Unreadable files and files without a known Detector line
    ''' are skipped without a message.
    ''' </summary>
    Sub open_ELS3_Files()

        peak_data_Label.Text = "----"
        avg_Data_Label.Text = "----"
        quasi_peak_data_Label.Text = "----"
        rms_data_Label.Text = "----"

        'Array_.
        For i = 0 To 3
            Datei_Array_zuordnung(i) = False
        Next i
        For i = 0 To 3
            Datei_Array(i) = ""
        Next i

        ' Set before the dialog opens and cleared only when the dialog returns OK.
        Show_open_File_Dialog = True

        OpenFileDialog1.Filter = "DAT file (*.dat)|*.dat"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        ' Several files can be chosen at once, so that peak, avg, qpeak and rms can be picked
        ' together.
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Show_open_File_Dialog = False
            Dim k As Integer
            Dim zeilen_Array() As String

            For i = 0 To UBound(OpenFileDialog1.FileNames)

                ' A read failure leaves zeilen_Array as Nothing, so this file is skipped and the
                ' loop goes on with the next one.
                Try
                    zeilen_Array = System.IO.File.ReadAllLines(OpenFileDialog1.FileNames(i))
                Catch ex As Exception
                    zeilen_Array = Nothing
                End Try

                If Not zeilen_Array Is Nothing Then
                    For k = 0 To UBound(zeilen_Array)
                        ' The first line with a known detector marker decides the slot for this
                        ' file, and Exit For stops the scan of this file. The markers are matched
                        ' case-sensitively and must include the semicolons.
                        If InStr(zeilen_Array(k), "Detector;MAX PEAK;") <> 0 Then
                            Datei_Array_zuordnung(0) = True
                            ' If two chosen files name the same detector, the later file in
                            ' FileNames takes the slot and its label.
                            Datei_Array(0) = OpenFileDialog1.FileNames(i)
                            peak_data_Label.Text = nur_FileName(OpenFileDialog1.FileNames(i))
                            Exit For
                        End If
                        If InStr(zeilen_Array(k), "Detector;AVERAGE;") <> 0 Then
                            Datei_Array_zuordnung(1) = True
                            Datei_Array(1) = OpenFileDialog1.FileNames(i)
                            avg_Data_Label.Text = nur_FileName(OpenFileDialog1.FileNames(i))
                            Exit For
                        End If
                        If InStr(zeilen_Array(k), "Detector;QUASI PEAK;") <> 0 Then
                            Datei_Array_zuordnung(2) = True
                            Datei_Array(2) = OpenFileDialog1.FileNames(i)
                            quasi_peak_data_Label.Text = nur_FileName(OpenFileDialog1.FileNames(i))
                            Exit For
                        End If
                        If InStr(zeilen_Array(k), "Detector;RMS;") <> 0 Then
                            Datei_Array_zuordnung(3) = True
                            Datei_Array(3) = OpenFileDialog1.FileNames(i)
                            rms_data_Label.Text = nur_FileName(OpenFileDialog1.FileNames(i))
                            Exit For
                        End If
                    Next k
                End If

            Next i

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds import_Datei_Array from the chosen .txt files. A file is accepted only if its first
    ''' line holds the expected tab-separated EMC32 column header, and the first rejected or
    ''' unreadable file stops the scan.
    ''' </summary>
    Sub open_EMC32_Files()

        Show_open_File_Dialog = True

        OpenFileDialog1.Filter = "txt file (*.txt)|*.txt"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.FileName = ""

        ' If the dialog is cancelled, the list, the text box and the error flag keep their
        ' previous values.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Starts the list again with one empty slot, and later steps only append to it.
            ReDim import_Datei_Array(0)
            import_Datei_Array(0) = ""
            Dateien_zum_Lesen_TextBox1.Clear()
            Dateien_zum_Lesen_TextBox1.Text = ""
            Show_open_File_Dialog = False
            Import_EMC32_ist_ein_fehler_vorhanden = False

            For i As Integer = 0 To UBound(OpenFileDialog1.FileNames)

                Try
                    ' Reading an empty file gives an array with no elements, so TEST_Array(0)
                    ' throws and the file is handled like one that cannot be opened.
                    Dim TEST_Array() As String = System.IO.File.ReadAllLines(OpenFileDialog1.FileNames(i))
                    ' The path is listed before the header check, so a rejected file still shows
                    ' in the text box.
                    Dateien_zum_Lesen_TextBox1.Text = Dateien_zum_Lesen_TextBox1.Text & OpenFileDialog1.FileNames(i) & vbNewLine
                    Nachricht_short_text_dBuv = "check data : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i) & "")
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv ' dient als platzhalter wenn nichts anderes gesetzt wurde
                    Nachricht_symbol_dBuv = 2
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv) ' funktioniert bei _load erst ab 2 aufruf. 
                    ' The first line must contain this exact sequence: Name, Frequenz, PK+_CLRWR,
                    ' PK+_MAXH, AVG_CLRWR, AVG_MAXH, separated by tabs. Lese_EMC32_Daten_in_Tree
                    ' reads the columns by their position in this order.
                    If InStr(TEST_Array(0), "Name" & vbTab & "Frequenz" & vbTab & "PK+_CLRWR" & vbTab & "PK+_MAXH" & vbTab & "AVG_CLRWR" & vbTab & "AVG_MAXH") = 0 Then
                        Nachricht_short_text_dBuv = "error, read : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)) & " format not valid !"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv ' dient als platzhalter wenn nichts anderes gesetzt wurde
                        Nachricht_symbol_dBuv = 5
                        Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv) ' funktioniert bei _load erst ab 2 aufruf. 
                        Import_EMC32_ist_ein_fehler_vorhanden = True
                        ' Files accepted before this one stay in import_Datei_Array, and files
                        ' after it are not checked.
                        Exit For
                    End If
                Catch ex As Exception
                    ' Covers files that cannot be read, files that are empty and any other failure
                    ' inside the Try block.
                    Nachricht_short_text_dBuv = "error, read : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(i)) & " can't open file !"
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv ' dient als platzhalter wenn nichts anderes gesetzt wurde
                    Nachricht_symbol_dBuv = 5
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv) ' funktioniert bei _load erst ab 2 aufruf. 
                    Import_EMC32_ist_ein_fehler_vorhanden = True
                    ' Only the text box is cleared here. The paths already appended to
                    ' import_Datei_Array are kept.
                    Dateien_zum_Lesen_TextBox1.Clear()
                    Dateien_zum_Lesen_TextBox1.Text = "no files in list...."
                    Exit For
                End Try

                ' The flag is always False at this point, because every error path above leaves
                ' with Exit For. Each accepted file fills the last slot and then adds a new empty
                ' one.
                If Import_EMC32_ist_ein_fehler_vorhanden = False Then
                    'speichere daten in file array
                    import_Datei_Array(UBound(import_Datei_Array)) = OpenFileDialog1.FileNames(i)
                    ' ReDim Preserve adds a new slot that holds Nothing. The accepted paths always
                    ' fill the slots before it.
                    ReDim Preserve import_Datei_Array(UBound(import_Datei_Array) + 1)
                End If
            Next i
            'Beim Letzten NULL wieder abstreifen. 
            If IsNothing(import_Datei_Array(UBound(import_Datei_Array))) = True AndAlso UBound(import_Datei_Array) >= 1 Then
                ' Removes the trailing Nothing. Example: two accepted files give [a, b, Nothing],
                ' which becomes [a, b]. If no file was accepted, the single "" slot is not Nothing
                ' and stays.
                ReDim Preserve import_Datei_Array(UBound(import_Datei_Array) - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only in EMC32 mode, and only if the list contains at least one path.
    ''' </summary>
    Private Sub Start_import_EMC32_Files_Click(sender As Object, e As EventArgs) Handles Start_import_EMC32_Files.Click

        'check 
        'daten aus import datei aulesen 
        'daten auf die felder aufteilen
        'daten verarbeiten. 

        If Me.Text = "import EMC32 files for ...." Then
            ' A single "" means that open_EMC32_Files has not accepted any file since the last
            ' reset.
            If import_Datei_Array(0) = "" Then
                Nachricht_short_text_dBuv = "no files found, use open file button !"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv ' dient als platzhalter wenn nichts anderes gesetzt wurde
                Nachricht_symbol_dBuv = 5
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv) ' funktioniert bei _load erst ab 2 aufruf. 
                Exit Sub
            End If

            Lese_EMC32_Daten_in_Tree()
        End If

    End Sub
    ''' <summary>
    ''' Converts each listed EMC32 file into one or two result nodes, depending on the checkboxes.
    ''' The path list is then cleared and the form is hidden.
    ''' </summary>
    Sub Lese_EMC32_Daten_in_Tree()

        ' If neither checkbox is checked, clear write is checked automatically, so each file gives
        ' at least one node.
        If import_EMC32_Datei_CheckBox_CLRWR.Checked = False And import_EMC32_Datei_CheckBox_MAXHold.Checked = False Then
            Nachricht_short_text_dBuv = "no input value defined, set to clear/write"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv ' dient als platzhalter wenn nichts anderes gesetzt wurde
            Nachricht_symbol_dBuv = 2
            Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv) ' funktioniert bei _load erst ab 2 aufruf. 
            import_EMC32_Datei_CheckBox_CLRWR.Checked = True
        End If

        Dim Zeit_name(25), Meine_Beschreibung As String
        Dim Zeit_daten_peak(), peak_daten_peak(), avg_daten_peak(), quasi_peak_daten_peak(), rms_daten_peak() As Decimal
        Dim i, Zeilen_Such_Index As Integer
        Dim import_Datei_Zeile_Array() As Object
        Dim Name_global_with_button As String
        Dim Name_without_Button As String

        Dim Daten_Zeit_peak_intervall_x_min As Decimal
        Dim Daten_Zeit_peak_intervall_x_max As Decimal
        Dim Daten_Zeit_peak_intervall_y_min As Decimal
        Dim Daten_Zeit_peak_intervall_y_max As Decimal


        Dim Daten_Zeit_avg_intervall_x_min As Decimal
        Dim Daten_Zeit_avg_intervall_x_max As Decimal
        Dim Daten_Zeit_avg_intervall_y_min As Decimal
        Dim Daten_Zeit_avg_intervall_y_max As Decimal

        Dim y_label As String


        Dim first_Index As Integer = 4

        ' Only space and tab separate the fields, so a value in the Name column that contains a
        ' space shifts every later column index.
        Dim trennzeichen_Datei_Array() As String = {" ", vbTab} ' \t

        Meine_Beschreibung = "Meßempfänger Datei"

        Dim vorfaktor As Double = 1

        ' Scales the frequency column to MHz for the f[MHz] title. Example: a value of 2.4 with
        ' unit GHz becomes 2.4 × 1000 = 2400. Any unit text other than these four keeps the factor
        ' at 1.
        If Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Text = "Hz" Then
            vorfaktor = 1 / 1000000
        End If
        If Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Text = "kHz" Then
            vorfaktor = 1 / 1000
        End If
        If Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Text = "MHz" Then
            vorfaktor = 1
        End If
        If Import_Data_EMC32_Frequenz_Einheit_ComboBox1.Text = "GHz" Then
            vorfaktor = 1000
        End If


        ' These start values are set again inside each branch before the node builder is called.
        Daten_Zeit_peak_intervall_x_min = 1000000000000000D
        Daten_Zeit_peak_intervall_x_max = 0.000000000000001D
        Daten_Zeit_peak_intervall_y_min = 1000000000000000D
        Daten_Zeit_peak_intervall_y_max = 0.000000000000001D

        Daten_Zeit_avg_intervall_x_min = 1000000000000000D
        Daten_Zeit_avg_intervall_x_max = 0.000000000000001D
        Daten_Zeit_avg_intervall_y_min = 1000000000000000D
        Daten_Zeit_avg_intervall_y_max = 0.000000000000001D

        y_label = "avg"


        Name_without_Button = ""
        Name_global_with_button = ""


        'peak
        For i = 0 To UBound(import_Datei_Array)
            'bei clr Write importieren. :
            Name_without_Button = nur_FileName_ohne_Extension(import_Datei_Array(i))
            Name_without_Button = CleanFilename(Name_without_Button, "")

            ' Clear write uses the _CLRWR columns of the file.
            If import_EMC32_Datei_CheckBox_CLRWR.Checked = True Then

                ' The file is read again in each branch, so a file can be changed between
                ' open_EMC32_Files and this read.
                Dim help_Dateilist_Array() As String = System.IO.File.ReadAllLines(import_Datei_Array(i)) 'schreibe dateidaten in string.

                Container_dBuV.Label1_dBuV.Visible = True
                Container_dBuV.ProgressBar1_dBuV.Visible = True
                Container_dBuV.Label1_dBuV.Text = "read, data clear write: " & nur_FileName_ohne_Extension(import_Datei_Array(i))

                Container_dBuV.ProgressBar1_dBuV.Minimum = 0
                Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(help_Dateilist_Array)

                ReDim Zeit_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim peak_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim avg_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim quasi_peak_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim rms_daten_peak(UBound(help_Dateilist_Array) - first_Index)

                'nur daten ausgeben, die nach den Kopfzeilen kommen.
                For Zeilen_Such_Index = first_Index To UBound(help_Dateilist_Array)

                    My.Application.DoEvents()
                    Container_dBuV.ProgressBar1_dBuV.Value = Zeilen_Such_Index
                    ' Decimal commas are turned into points and double quotes are removed before
                    ' the split, so a quoted value such as "12,5" becomes 12.5.
                    import_Datei_Zeile_Array = (Replace(Replace(help_Dateilist_Array(Zeilen_Such_Index), ",", "."), """", "").Split(trennzeichen_Datei_Array, StringSplitOptions.RemoveEmptyEntries)) 'trenne.

                    ' Column 1 is the frequency. Columns 2 and 4 are PK+_CLRWR and AVG_CLRWR, in
                    ' the order of the header checked in open_EMC32_Files.
                    Zeit_daten_peak(Zeilen_Such_Index - first_Index) = CDec(import_Datei_Zeile_Array(1) * vorfaktor)
                    peak_daten_peak(Zeilen_Such_Index - first_Index) = CDec(import_Datei_Zeile_Array(2))
                    avg_daten_peak(Zeilen_Such_Index - first_Index) = CDec(import_Datei_Zeile_Array(4))
                    ' The file has no quasi-peak or rms data, so these two curves are all zero.
                    quasi_peak_daten_peak(Zeilen_Such_Index - first_Index) = CDec(0)
                    rms_daten_peak(Zeilen_Such_Index - first_Index) = CDec(0)
                Next
                Container_dBuV.Label1_dBuV.Visible = False
                Container_dBuV.ProgressBar1_dBuV.Visible = False

                Zeit_name(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Zeit_name(1) = "chksum = &HH00"
                Zeit_name(2) = "scan settings for RE v3.0"
                Zeit_name(4) = "---"
                Zeit_name(5) = "EMC32 import Claer Write data"
                Zeit_name(6) = "|||||0|0|res|res|res|"
                Zeit_name(7) = "|||||0|0|res|res|res|"
                Zeit_name(8) = "|||||0|0|res|res|res|"
                Zeit_name(9) = "|||||0|0|res|res|res|"
                Zeit_name(10) = "|||||0|0|res|res|res|"
                Zeit_name(11) = "|||||0|0|res|res|res|"
                Zeit_name(12) = "|||||0|0|res|res|res|"
                Zeit_name(13) = "|||||0|0|res|res|res|"
                Zeit_name(14) = "results from EMC32"
                Zeit_name(15) = "time signal : ---" ' leerfeld muss vorhanden sein.
                Zeit_name(16) = "---"
                Zeit_name(17) = "0&H000"
                Zeit_name(18) = "1&H000"
                Zeit_name(19) = "2&H000"
                Zeit_name(20) = "3&H000"
                Zeit_name(21) = "4&H000"
                Zeit_name(22) = "5&H000"
                Zeit_name(23) = "6&H000"
                Zeit_name(24) = "7&H000"
                Zeit_name(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak" & vbTab & vbTab & vbTab & vbTab & vbTab & "avg" & vbTab & vbTab & vbTab & vbTab & vbTab & "qpeak" & vbTab & vbTab & vbTab & vbTab & vbTab & "rms"


                Daten_Zeit_peak_intervall_x_min = 1000000000000000D
                Daten_Zeit_peak_intervall_x_max = 0.000000000000001D
                Daten_Zeit_peak_intervall_y_min = 1000000000000000D
                Daten_Zeit_peak_intervall_y_max = 0.000000000000001D

                Daten_Zeit_avg_intervall_x_min = 1000000000000000D
                Daten_Zeit_avg_intervall_x_max = 0.000000000000001D
                Daten_Zeit_avg_intervall_y_min = 1000000000000000D
                Daten_Zeit_avg_intervall_y_max = 0.000000000000001D


                y_label = "avg"


                ' The suffix keeps the clear-write node and the max-hold node of the same file
                ' apart.
                Name_global_with_button = Name_without_Button & "_ClearWrite_EMC32"


                ' One node is created for each file in each checked mode, so two files with both
                ' boxes checked give four nodes.
                Container_dBuV.erzeuge_einen_Knoten_Ergebnis_dBuV(Name_global_with_button, Meine_Beschreibung, "Settings noch hinzufügen", Zeit_daten_peak, peak_daten_peak, Daten_Zeit_peak_intervall_x_min, Daten_Zeit_peak_intervall_x_max, avg_daten_peak, Daten_Zeit_peak_intervall_y_min, Daten_Zeit_peak_intervall_y_max, quasi_peak_daten_peak, Daten_Zeit_avg_intervall_x_min, Daten_Zeit_avg_intervall_x_max, rms_daten_peak, Daten_Zeit_avg_intervall_y_min, Daten_Zeit_avg_intervall_y_max, Zeit_name, y_label)


            End If

            'daten imporitieren
            If import_EMC32_Datei_CheckBox_MAXHold.Checked = True Then
                ' Max hold uses the _MAXH columns of the file and is parsed in the same way as
                ' clear write.
                Dim help_Dateilist_Array() As String = System.IO.File.ReadAllLines(import_Datei_Array(i)) 'schreibe dateidaten in string.

                Container_dBuV.Label1_dBuV.Visible = True
                Container_dBuV.ProgressBar1_dBuV.Visible = True
                Container_dBuV.Label1_dBuV.Text = "read, data max hold: " & nur_FileName_ohne_Extension(import_Datei_Array(i))

                Container_dBuV.ProgressBar1_dBuV.Minimum = 0
                Container_dBuV.ProgressBar1_dBuV.Maximum = UBound(help_Dateilist_Array)

                ReDim Zeit_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim peak_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim avg_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim quasi_peak_daten_peak(UBound(help_Dateilist_Array) - first_Index)
                ReDim rms_daten_peak(UBound(help_Dateilist_Array) - first_Index)

                'nur daten ausgeben, die nach den Kopfzeilen kommen.
                For Zeilen_Such_Index = first_Index To UBound(help_Dateilist_Array)

                    My.Application.DoEvents()
                    Container_dBuV.ProgressBar1_dBuV.Value = Zeilen_Such_Index
                    import_Datei_Zeile_Array = (Replace(Replace(help_Dateilist_Array(Zeilen_Such_Index), ",", "."), """", "").Split(trennzeichen_Datei_Array, StringSplitOptions.RemoveEmptyEntries)) 'trenne.
                    Zeit_daten_peak(Zeilen_Such_Index - first_Index) = CDec(import_Datei_Zeile_Array(1) * vorfaktor)
                    ' Columns 3 and 5 are PK+_MAXH and AVG_MAXH, the columns just after their
                    ' clear-write columns.
                    peak_daten_peak(Zeilen_Such_Index - first_Index) = CDec(import_Datei_Zeile_Array(3))
                    avg_daten_peak(Zeilen_Such_Index - first_Index) = CDec(import_Datei_Zeile_Array(5))
                    quasi_peak_daten_peak(Zeilen_Such_Index - first_Index) = CDec(0)
                    rms_daten_peak(Zeilen_Such_Index - first_Index) = CDec(0)
                Next
                Container_dBuV.Label1_dBuV.Visible = False
                Container_dBuV.ProgressBar1_dBuV.Visible = False


                Zeit_name(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Zeit_name(1) = "chksum = &HH00"
                Zeit_name(2) = "scan settings for RE v3.0"
                Zeit_name(4) = "---"
                Zeit_name(5) = "EMC32 import Claer Write data"
                Zeit_name(6) = "|||||0|0|res|res|res|"
                Zeit_name(7) = "|||||0|0|res|res|res|"
                Zeit_name(8) = "|||||0|0|res|res|res|"
                Zeit_name(9) = "|||||0|0|res|res|res|"
                Zeit_name(10) = "|||||0|0|res|res|res|"
                Zeit_name(11) = "|||||0|0|res|res|res|"
                Zeit_name(12) = "|||||0|0|res|res|res|"
                Zeit_name(13) = "|||||0|0|res|res|res|"
                Zeit_name(14) = "results from EMC32"
                Zeit_name(15) = "time signal : ---" ' leerfeld muss vorhanden sein.
                Zeit_name(16) = "---"
                Zeit_name(17) = "0&H000"
                Zeit_name(18) = "1&H000"
                Zeit_name(19) = "2&H000"
                Zeit_name(20) = "3&H000"
                Zeit_name(21) = "4&H000"
                Zeit_name(22) = "5&H000"
                Zeit_name(23) = "6&H000"
                Zeit_name(24) = "7&H000"
                Zeit_name(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak" & vbTab & vbTab & vbTab & vbTab & vbTab & "avg" & vbTab & vbTab & vbTab & vbTab & vbTab & "qpeak" & vbTab & vbTab & vbTab & vbTab & vbTab & "rms"


                Daten_Zeit_peak_intervall_x_min = 1000000000000000D
                Daten_Zeit_peak_intervall_x_max = 0.000000000000001D
                Daten_Zeit_peak_intervall_y_min = 1000000000000000D
                Daten_Zeit_peak_intervall_y_max = 0.000000000000001D

                Daten_Zeit_avg_intervall_x_min = 1000000000000000D
                Daten_Zeit_avg_intervall_x_max = 0.000000000000001D
                Daten_Zeit_avg_intervall_y_min = 1000000000000000D
                Daten_Zeit_avg_intervall_y_max = 0.000000000000001D


                y_label = "avg"


                ' Named like the clear-write node, but with a max-hold suffix so that both can
                ' exist side by side.
                Name_global_with_button = Name_without_Button & "_MaxHold_EMC32"


                Container_dBuV.erzeuge_einen_Knoten_Ergebnis_dBuV(Name_global_with_button, Meine_Beschreibung, "Settings noch hinzufügen", Zeit_daten_peak, peak_daten_peak, Daten_Zeit_peak_intervall_x_min, Daten_Zeit_peak_intervall_x_max, avg_daten_peak, Daten_Zeit_peak_intervall_y_min, Daten_Zeit_peak_intervall_y_max, quasi_peak_daten_peak, Daten_Zeit_avg_intervall_x_min, Daten_Zeit_avg_intervall_x_max, rms_daten_peak, Daten_Zeit_avg_intervall_y_min, Daten_Zeit_avg_intervall_y_max, Zeit_name, y_label)

            End If
        Next

        ' Returns the list to its single "" state, so the Start button refuses to run again until
        ' new files are opened.
        import_Datei_Array = Nothing
        ReDim import_Datei_Array(0)
        Dateien_zum_Lesen_TextBox1.Clear()
        Dateien_zum_Lesen_TextBox1.Text = "no files in list...."
        import_Datei_Array(0) = ""

        'weiterleitung :
        import_EMC32_Datei_Panel1.Visible = False ' deselect

        Me.Text = "---"
        ' Hiding starts the save and reset in VisibleChanged, in the same way as the end of
        ' Button1_Click.
        Me.Visible = False

    End Sub


End Class
