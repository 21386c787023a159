' Renders selected result curves into a hidden picture box and puts the image on the clipboard,
' and launches the external solver executable for one or more input files. The clipboard routine
' first draws the axes, then scans three child branches of the results tree for nodes marked by a
' highlight back colour, rejects mixing two branches, and draws each marked curve from data stored
' in the node's Tag and Name. Two launch routines build the same solver command line from a shared
' index into the frequency and file-name arrays: one starts a batch of processes without waiting,
' with per-process status controls, the other runs one process and blocks until it exits.
Imports System.Threading

Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    Private Delegate Sub UpdateLabelHandler(ByVal MyControl As Control, ByVal wert As String)
    Private Delegate Sub UpdateprogressHandler(ByVal MyControl As Control, ByVal wert As Integer)


    ''' <summary>
    ''' Mag_Phase 1 draws against the magnitude axis range with the logarithmic y setting; any other
    ''' value draws against the phase range with a linear y axis. The box stays hidden, so drawing
    ''' happens off-screen, and only what was drawn into its Image reaches the clipboard.
    ''' </summary>
    Public Sub copy_Ergebnisse_u_i_in_clipboard(ByVal Mag_Phase As Integer)

        PictureBox_3D_clipboard.Height = 350
        PictureBox_3D_clipboard.Width = 750
        PictureBox_3D_clipboard.BackColor = Color.Aqua
        PictureBox_3D_clipboard.Visible = False

        Cursor = Cursors.WaitCursor

        ' One 8-point font is passed to the axis drawing for all tick and axis labels.
        Dim ft As New Font("Arial", 8)

        If Mag_Phase = 1 Then

            'x-achse und y-achse mit Achsenbeschrifftung malen
            Call zeichne_Chart_mit_Koordinaten(PictureBox_3D_clipboard, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, y_Achse_Log_3D_Simulation, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, "MHz", "u [V]", ft)

        Else

            'x-achse und y-achse mit Achsenbeschrifftung malen
            Call zeichne_Chart_mit_Koordinaten(PictureBox_3D_clipboard, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, False, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, "MHz", "Phase", ft)

        End If

        Dim Knoten As TreeNode
        Dim Knoten_3D(0) As TreeNode
        Dim Knoten_3D_vorhanden As Boolean = False
        Dim Knoten_i_f_vorhanden As Boolean = False
        Dim Knoten_u_f_vorhanden As Boolean = False


        ' Child 0 holds 3D results, child 1 i(f) and child 2 u(f), as the error messages below
        ' name them. A node counts as selected by its BackColor, not by the TreeView selection,
        ' and each scan stops at the first match.
        If TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes.Count <> 0 Then
            For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes
                If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                    Knoten_3D_vorhanden = True
                    Exit For
                End If
            Next
        End If

        If TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes.Count <> 0 Then
            For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes
                If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                    Knoten_i_f_vorhanden = True
                    Exit For
                End If
            Next
        End If

        If TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes.Count <> 0 Then
            For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes
                If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                    Knoten_u_f_vorhanden = True
                    Exit For
                End If
            Next
        End If

        'Überprüfung ob zu viele Ausgabedatensätze ausgewählt sind damit es keine Überschneidungen gibt
        If Knoten_3D_vorhanden And Knoten_i_f_vorhanden = True Then
            MessageBox.Show("Es können keine Ergebnisse gemischt werden !, 3D und i(f)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Knoten_3D_vorhanden And Knoten_u_f_vorhanden = True Then
            MessageBox.Show("Es können keine Ergebnisse gemischt werden !, 3D und u(f)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Knoten_i_f_vorhanden And Knoten_u_f_vorhanden = True Then
            MessageBox.Show("Es können keine Ergebnisse gemischt werden !, i(f) und u(f)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Knoten_3D_vorhanden Then
            For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(0).Nodes
                If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                    ' Append pattern: store into the last slot, then grow by one, so the array
                    ' always ends with one empty slot. With two marked nodes it holds indices 0..2
                    ' and index 2 is Nothing.
                    Knoten_3D(UBound(Knoten_3D)) = Knoten
                    ReDim Preserve Knoten_3D(UBound(Knoten_3D) + 1)
                End If
            Next
        End If

        If Knoten_i_f_vorhanden Then
            For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(1).Nodes
                If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                    Knoten_3D(UBound(Knoten_3D)) = Knoten
                    ReDim Preserve Knoten_3D(UBound(Knoten_3D) + 1)
                End If
            Next
            ' In the i(f) case the collected nodes are only copied to the form-level field; curves
            ' are drawn only in the u(f) branch below.
            Knoten_zum_Darstellen = Knoten_3D.Clone
        End If

        If Knoten_u_f_vorhanden Then

            For Each Knoten In TreeView_3D.Nodes(Treeview_3D_Ergebnisse_tmp).Nodes(2).Nodes
                If Knoten.BackColor = Knoten_Selektiert_Back_Farbe Then
                    Knoten_3D(UBound(Knoten_3D)) = Knoten
                    ReDim Preserve Knoten_3D(UBound(Knoten_3D) + 1)
                End If
            Next

            'Die Knoten struktur wird weitergegeben
            Dim Knoten_Liste() As TreeNode = Knoten_3D.Clone

            If Knoten_Liste Is Nothing Then Exit Sub

            Dim funktions_Pen As Pen
            funktions_Pen = New Pen(Color.Black, 4)
            ' Sized to UBound-1 to skip the trailing empty slot: with two marked nodes UBound is
            ' 2, giving slots 0 and 1 and loop values m = 0 and 1.
            Dim Beschriftung(UBound(Knoten_Liste) - 1) As String
            Dim Beschriftung_Farbe(UBound(Knoten_Liste) - 1) As Color

            For m = 0 To (UBound(Knoten_Liste) - 1)
                Dim datensatz As Double(,)
                ' The Tag holds space-separated numbers read as triples, one triple per column of
                ' a 3-row array.
                Dim get_Text_zeile As String() = Knoten_Liste(m).Tag.split(" ")
                ' If the split gives 7 parts (UBound 6), 6/3-1 = 1, so columns 0 and 1; the loop
                ' below then visits i = 0 and 3, and reads up to i+2 = 5.
                ReDim datensatz(2, (UBound(get_Text_zeile) / 3) - 1)

                Dim j As Integer = 0
                For i = 0 To UBound(get_Text_zeile) - 1 Step 3
                    datensatz(0, j) = get_Text_zeile(i)
                    datensatz(1, j) = get_Text_zeile(i + 1)
                    datensatz(2, j) = get_Text_zeile(i + 2)
                    j += 1
                Next

                ' The node name is split on a fixed separator string; field 2 is a Win32 colour
                ' value, field 3 the pen width and field 4 the DashStyle number.
                get_Text_zeile = Split(Knoten_Liste(m).Name, "62suaMelluM") 'farbe (C, f, pc)
                funktions_Pen.Color = ColorTranslator.FromWin32(get_Text_zeile(2))
                funktions_Pen.DashStyle = CInt(get_Text_zeile(4))
                funktions_Pen.Width = get_Text_zeile(3)

                ' Text and colour are gathered per curve in the same order as the drawn curves,
                ' indexed by m.
                Beschriftung(m) = Knoten_Liste(m).Text
                Beschriftung_Farbe(m) = ColorTranslator.FromWin32(get_Text_zeile(2))

                ' Series mode 1 with the voltage/current point setting is used for magnitude, mode
                ' 2 with the phase point setting otherwise, matching the axes drawn above.
                If Mag_Phase = 1 Then

                    Call zeichne_Chart_mit_Daten(PictureBox_3D_clipboard, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, y_Achse_Log_3D_Simulation, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Mag_S_Parameter, y_Achse_Ende_Wert_Mag_S_Parameter, 1, datensatz, funktions_Pen, Daten_Punkte_Spannung_Strom_Darstellen, 1)
                Else
                    Call zeichne_Chart_mit_Daten(PictureBox_3D_clipboard, Zeichenbereich_offset_links, Zeichenbereich_offset_rechts, Zeichenbereich_offset_oben, Zeichenbereich_offset_unten, x_Achse_Log_3D_Simulation, False, x_Achse_Start_Wert_S_Parameter, x_Achse_Ende_Wert_S_Parameter, y_Achse_Start_Wert_Phase_S_Parameter, y_Achse_Ende_Wert_Phase_S_Parameter, 2, datensatz, funktions_Pen, Daten_Punkte_Phase_Darstellen, 1)

                End If

            Next

        End If

        Thread.Sleep(100)

        Cursor = Cursors.Default


        ' Clearing first ensures no earlier clipboard content remains alongside the new image.
        Clipboard.Clear()
        Clipboard.SetImage(PictureBox_3D_clipboard.Image)
        PictureBox_3D_clipboard.Visible = False


    End Sub

    ''' <summary>
    ''' Copies the separately drawn legend image to the clipboard.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click

        Clipboard.Clear()
        Clipboard.SetImage(PictureBox_3D_Legende.Image)

    End Sub


    ''' <summary>
    ''' aufrufe arrives as a batch number and becomes an array offset; the arrays must hold at least
    ''' offset + Anzahl_der_Prozesse entries.
    ''' </summary>
    Public Sub starte_Prozesse(Anzahl_der_Prozesse As Integer, aufrufe As Integer, f_pkt As Array, file_input_Name As Array)
        'Multiprocessing, man kann mehrere Prozesse auf anderen Prozessoren laufen lassen...zum speed up

        Dim exe_path As String = Application.StartupPath

        ' Offset = batch number × parallel count from the combo box, e.g. batch 2 with 4 in
        ' parallel gives 8, so j = 0..3 uses entries 8..11. CInt throws if the combo text is not
        ' numeric.
        aufrufe *= CInt(ComboBox_max_parallel.Text)

        ' Removes the previous batch's controls so each slot's rows start at top 0.
        Simulation_Fortschritt.Controls.Clear()

        ' Each process gets a 50-pixel row: a caption label, and 25 pixels below it a progress bar
        ' with a status label to its right.
        For j = 0 To (Anzahl_der_Prozesse - 1)

            Dim myLabel As New Label
            myLabel.Top = j * 50
            myLabel.Left = 10
            myLabel.Height = 20
            myLabel.Width = 500

            Dim myProgress As New ProgressBar
            myProgress.Top = myLabel.Top + 25
            myProgress.Left = 20
            myProgress.Height = 10
            myProgress.Width = 75
            myProgress.Minimum = 0
            myProgress.Maximum = 100

            Dim myProzessStatus As New Label
            myProzessStatus.Top = myLabel.Top + 25
            myProzessStatus.Left = myProgress.Width + myProgress.Left + 20
            myProzessStatus.Height = 20
            myProzessStatus.Width = 150

            'warte damit die lable ihre position nicht verändern
            Thread.Sleep(200)

            'Datei starten
            Dim Exe_Filename As String = exe_path & "\Solver\VEL3D.exe"
            '----------------------------------------------------------------------------------------
            Dim myProcess As New Process
            myProcess.StartInfo.FileName = Exe_Filename
            ' The solver reads the .nec file from tmp3D and writes its output under the same base
            ' name in that folder.
            myProcess.StartInfo.Arguments = ("-i """ & exe_path & "\tmp3D\" & file_input_Name(j + aufrufe) & ".nec"" -o """ & exe_path & "\tmp3D\" & file_input_Name(j + aufrufe) & """")
            myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' UseShellExecute must be False for RedirectStandardOutput to be allowed.
            myProcess.StartInfo.UseShellExecute = False
            myProcess.StartInfo.RedirectStandardOutput = True
            ' Unlike the sequential routine, the console window is suppressed here.
            myProcess.StartInfo.CreateNoWindow = True
            ' The handler is attached before Start so that lines read asynchronously after
            ' BeginOutputReadLine are delivered to it.
            AddHandler myProcess.OutputDataReceived, AddressOf OutputDataReceivedHandler

            ' Caption shows the frequency with three decimals, e.g. 145.5 becomes "145.500".
            Dim get_Frequenz As String = CDbl(f_pkt(j + aufrufe)).ToString("0.000")
            myLabel.Tag = "maus"
            ' The same hash-code string is stored on the caption, progress bar and status label,
            ' giving the three controls one shared key per process; the status label's name
            ' "Fertig" plus j is unique per slot.
            myLabel.Name = myProcess.GetHashCode.ToString
            myLabel.Text = "berechne f : " & get_Frequenz & "MHz"
            Simulation_Fortschritt.Controls.Add(myLabel)
            myLabel.Refresh()
            myProgress.Tag = myProcess.GetHashCode.ToString
            myProgress.Name = myProcess.GetHashCode.ToString
            myProgress.Text = myProcess.GetHashCode.ToString
            Simulation_Fortschritt.Controls.Add(myProgress)
            myProgress.Refresh()

            myProzessStatus.Tag = myProcess.GetHashCode.ToString
            myProzessStatus.Name = "Fertig" & j.ToString
            myProzessStatus.Text = "Start ..."
            Simulation_Fortschritt.Controls.Add(myProzessStatus)
            myProzessStatus.Refresh()

            myProcess.StartInfo.Verb = "RUNASADMIN"
            ' The loop never waits for a process, so all processes of the batch run at the same
            ' time and this method returns while they are still working.
            myProcess.Start()

            myProcess.BeginOutputReadLine()
            myProcess.Close()

        Next


    End Sub

    ''' <summary>
    ''' Uses the given aufrufe directly as the array index, without multiplying it by the parallel
    ''' count.
    ''' </summary>
    Public Sub starte_Prozesse_Nacheinander(Anzahl_der_Prozesse As Integer, aufrufe As Integer, f_pkt As Array, file_input_Name As Array)
        'Einzelprozes startet Prozess und wartet bis der Prozess beendet ist

        Dim Exe_Filename As String = Application.StartupPath & "\Solver\VEL3D.exe"
        Dim exe_path As String = Application.StartupPath

        Dim myProcess As New Process

        myProcess.StartInfo.FileName = Exe_Filename
        myProcess.StartInfo.Arguments = ("-i """ & exe_path & "\tmp3D\" & file_input_Name(aufrufe) & ".nec"" -o """ & exe_path & "\tmp3D\" & file_input_Name(aufrufe) & """")
        myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.RedirectStandardOutput = True
        myProcess.StartInfo.CreateNoWindow = False
        myProcess.StartInfo.Verb = "RUNASADMIN"
        myProcess.Start()

        myProcess.BeginOutputReadLine()
        ' Blocks the calling thread until the solver exits, so successive calls run the input
        ' files strictly one after another.
        myProcess.WaitForExit()
        myProcess.Close()


    End Sub

End Class
