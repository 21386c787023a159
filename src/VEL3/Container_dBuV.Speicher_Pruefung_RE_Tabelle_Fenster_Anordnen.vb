' Writes and checks a dBuV project's files, lays out the form's panels and plots, and loads and
' saves the scan table held in Daten_Simulation_Array. The tree has four top nodes in a fixed
' index order: time data, settings, limit lines and frequency results.
' wurden_alle_dBuV_Speicher_Unterknoten_Daten_gespeichert and dBuV_Speicher_Haupt_Daten both
' address those nodes by index. speicher_RE_Tabelle writes the table with a four-line header, and
' lade_RE_Tabelle reads the same header back before refilling the array and rebuilding the grid.
' The layout routines size each control from its container, so they are rerun on resize, and the
' Enter-key handlers redraw a plot once the typed limit is numeric.
Option Strict Off
Option Explicit On


Imports System.Windows.Forms
Imports System.Linq
Imports System.Numerics
Imports System.Threading
Imports VEL_3M
Imports System.Management
Imports System.IO
Imports Microsoft.VisualBasic.Strings
Imports VEL3_decomp.VEL3_decomp
Imports VEL_3D
Imports System.Drawing.Drawing2D

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form


#Region "Funktionen"

    ''' <summary>
    ''' Chooses its work from Unter_knoten_Nummer, which matches a top-node index. Case 0 only
    ''' checks files; cases 1 to 3 write files. The result starts True and only case 0 can set it to
    ''' False, so -1, the writing cases and any other value all return True.
    ''' </summary>
    Public Function wurden_alle_dBuV_Speicher_Unterknoten_Daten_gespeichert(ByVal spath As String, t_View As TreeView, ByVal Haupt_Knoten_Nummer As Integer, Unter_knoten_Nummer As Integer, ByVal Projekt_GUID As String, ByVal check_data_oder_info As Integer) As Boolean
        wurden_alle_dBuV_Speicher_Unterknoten_Daten_gespeichert = True


        Dim Knoten As My_dBuV_Node

        ' -1 does nothing; values above 3 match no case and also do nothing.
        Select Case Unter_knoten_Nummer
            Case -1
                Exit Select

            Case 0
                ' Checks for one file per time-data child, named by its index. With two children
                ' and check_data_oder_info = 0, it looks for 0.tin and 1.tin. Any other value of
                ' check_data_oder_info checks .txt instead.
                If t_View.Nodes(0).Nodes.Count >= 1 Then
                    For i = 0 To t_View.Nodes(0).Nodes.Count - 1
                        Threading.Thread.Sleep(50)
                        If check_data_oder_info = 0 Then
                            ' A missing file sets the result to False, but the loop goes on, so
                            ' all children are still checked.
                            If ist_File_vorhanden(spath & "\" & i & ".tin") = False Then wurden_alle_dBuV_Speicher_Unterknoten_Daten_gespeichert = False
                        Else
                            If ist_File_vorhanden(spath & "\" & i & ".txt") = False Then wurden_alle_dBuV_Speicher_Unterknoten_Daten_gespeichert = False
                        End If
                    Next
                End If

            ' Writes the measurement settings to set.sin as bare lines with no keys. A reader can
            ' only tell the values apart by position, so adding, removing or reordering a line
            ' changes the file format.
            Case 1
                'Messeinstellung Speichern

                Dim fs_scan As New FileStream(spath & "\" & "set.sin", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                Dim sr_scan As New StreamWriter(fs_scan)

                ' The first two lines are the project GUID and the fixed marker "GUI"; the control
                ' states follow.
                sr_scan.WriteLine(Projekt_GUID)
                sr_scan.WriteLine("GUI")

                sr_scan.WriteLine(use_slow_algo_RadioButton.Checked)
                sr_scan.WriteLine(use_fast_algo_RadioButton.Checked)

                sr_scan.WriteLine(dBuV_over_Sampling_slow_Algo_ComboBox1.SelectedItem)
                sr_scan.WriteLine(dBuV_over_Sampling_fast_Algo_ComboBox2.SelectedItem)
                sr_scan.WriteLine(dBuV_over_Lap_fast_Algo_RadioButton1.Checked)
                sr_scan.WriteLine(dBuV_no_over_Lap_fast_Algo_RadioButton2.Checked)

                sr_scan.WriteLine(dBuV_Speicher_Max_RadioButton3.Checked)
                sr_scan.WriteLine(dBuV_Speicher_user_Limit_Max_RadioButton5.Checked)
                sr_scan.WriteLine(dBuV_Speicher_user_Limit_Max_TextBox1.Text)
                sr_scan.WriteLine(dBuV_Speicher_Memory_Max_RadioButton4.Checked)

                sr_scan.WriteLine(Single_Shot_RadioButton2.Checked)
                sr_scan.WriteLine(Single_Shot_TextBox2.Text)

                sr_scan.WriteLine(Single_Shot_RadioButton1.Checked)
                sr_scan.WriteLine(Single_Shot_TextBox1.Text)
                sr_scan.WriteLine(single_shot_ComboBox_Fenster.SelectedItem)


                sr_scan.WriteLine(Transducer_off_RadioButton.Checked)
                sr_scan.WriteLine(Transducer_const_RadioButton.Checked)
                sr_scan.WriteLine(Transduce_const_Wert_TextBox.Text)
                sr_scan.WriteLine(Transducer_file_RadioButton.Checked)
                sr_scan.WriteLine(Transducer_FileName_TextBox.Text)

                ' These lines name the companion files. "sca.sca" is written by
                ' speicher_RE_Tabelle just below.
                sr_scan.WriteLine("scan : ")
                sr_scan.WriteLine("sca.sca")

                ' The flag records whether the second settings child carries a Tag. The file name
                ' "tra.tra" is written in both cases, so the line count stays fixed.
                If IsNothing(t_View.Nodes(1).Nodes(1).Tag) = False Then
                    sr_scan.WriteLine("Transducer Data : true")
                    sr_scan.WriteLine("tra.tra")
                Else
                    sr_scan.WriteLine("Transducer Data : False")
                    sr_scan.WriteLine("tra.tra")
                End If


                sr_scan.WriteLine(dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked)
                sr_scan.WriteLine(dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text)
                sr_scan.WriteLine(qp_slow_CheckBox.Checked)


                ' Closing the writer flushes set.sin before the following steps write the other
                ' files in the same folder.
                sr_scan.Close()
                fs_scan.Close()
                sr_scan.Dispose()
                fs_scan.Dispose()

                Threading.Thread.Sleep(50)

                ' Saves the scan table (Daten_Simulation_Array) next to set.sin.
                speicher_RE_Tabelle(spath & "\" & "sca.sca")

                Knoten = t_View.Nodes(1).Nodes(1)

                'wenn es eine tra File zu speichern gibt, dann wird sie gespeichert
                If TreeView_dBuV.Nodes(1).Nodes(1).Nodes.Count = 1 Then
                    Dim Unter_knoten As My_dBuV_Node
                    Unter_knoten = TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0)

                    If IsNothing(Unter_knoten.Datei_roh_Daten) = False Then
                        save_Transducer_File_einfach_new(spath & "\tra.tra", Unter_knoten)
                    End If
                End If
            Case 2

                'Limit Line speichern

                If t_View.Nodes(2).Nodes.Count >= 1 Then

                    ' Each limit-line child i gets a small index file i.lin: GUID, node Text, node
                    ' Name and the data file name. The data goes to i.lim. With three children
                    ' this gives 0.lin/0.lim, 1.lin/1.lim and 2.lin/2.lim. The number is the
                    ' child's position, so reordering the nodes renames the files.
                    For i = 0 To t_View.Nodes(2).Nodes.Count - 1
                        Dim fs_limit_line As New FileStream(spath & "\" & i & ".lin", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                        Dim sr_limit_line As New StreamWriter(fs_limit_line)

                        sr_limit_line.WriteLine(Projekt_GUID)
                        sr_limit_line.WriteLine(t_View.Nodes(2).Nodes(i).Text)
                        sr_limit_line.WriteLine(t_View.Nodes(2).Nodes(i).Name)
                        sr_limit_line.WriteLine(i & ".lim")

                        sr_limit_line.Close()
                        fs_limit_line.Close()
                        sr_limit_line.Dispose()
                        fs_limit_line.Dispose()

                        Threading.Thread.Sleep(50)


                        Knoten = t_View.Nodes(2).Nodes(i)

                        ' The index file is closed before the data file is written through
                        ' save_Limit_Line_einfach_new.
                        save_Limit_Line_einfach_new(spath & "\" & i & ".lim", Knoten, "")

                    Next
                End If
            Case 3

                'Ergebnis Line speichern

                If t_View.Nodes(3).Nodes.Count >= 1 Then

                    ' Same scheme as limit lines for frequency results: i.ein holds GUID, Text,
                    ' Name and the name i.fdd, and RE_speicher_sim_results writes i.fdd.
                    For i = 0 To t_View.Nodes(3).Nodes.Count - 1
                        Dim fs_fdd As New FileStream(spath & "\" & i & ".ein", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                        Dim sr_fdd As New StreamWriter(fs_fdd)

                        sr_fdd.WriteLine(Projekt_GUID)
                        sr_fdd.WriteLine(t_View.Nodes(3).Nodes(i).Text)
                        sr_fdd.WriteLine(t_View.Nodes(3).Nodes(i).Name)
                        sr_fdd.WriteLine(i & ".fdd")

                        sr_fdd.Close()
                        fs_fdd.Close()
                        sr_fdd.Dispose()
                        fs_fdd.Dispose()

                        Threading.Thread.Sleep(50)


                        Knoten = t_View.Nodes(3).Nodes(i)

                        RE_speicher_sim_results(spath & "\" & i & ".fdd", Knoten)

                    Next
                End If
        End Select
    End Function

    ''' <summary>
    ''' Splits Panel4 into a fixed 540 px message panel docked right and a left panel that fills the
    ''' rest. With Panel4 1200 px wide, the left panel is 1200 - 540 - 5 = 655 px wide. The 5 px
    ''' leaves a gap.
    ''' </summary>
    Public Sub dBuV_Protokol_Fenster_Anordnen()

        Nachrichten_Panel.Dock = DockStyle.Right
        Nachrichten_Panel.BorderStyle = BorderStyle.FixedSingle
        Nachrichten_Panel.Width = 540

        ' The list view takes Panel4's height minus its toolstrip and a 10 px margin.
        Nachrichten_ListView_dBuV.Height = Panel4.Height - Nachrichten_ToolStrip.Height - 10

        Nachrichten_Panel_links.Left = 0
        Nachrichten_Panel_links.Top = Nachrichten_Panel.Top

        Nachrichten_Panel_links.Height = Nachrichten_Panel.Height
        Nachrichten_Panel_links.Width = Panel4.Width - Nachrichten_Panel.Width - 5

        ' The tab control sits below ToolStrip2 and fills Panel3, less 3 px in width and 30 px in
        ' height.
        TabControl1.Left = 0
        TabControl1.Top = ToolStrip2.Height
        TabControl1.Width = Panel3.Width - 3
        TabControl1.Height = Panel3.Height - 30

    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Reruns the layout on every resize, because all widths and heights above are computed from
    ''' the current panel sizes.
    ''' </summary>
    Private Sub Panel4_Resize(sender As Object, e As EventArgs) Handles Panel4.Resize

        dBuV_Protokol_Fenster_Anordnen()

    End Sub

    ''' <summary>
    ''' On Enter, the typed text goes through wandle_text_mit_n_p_f_in_ENG and the result replaces
    ''' the box's text. The results plot is redrawn only if that result is numeric; otherwise the
    ''' converted text stays in the box with no redraw. The next three handlers follow the same
    ''' pattern for the other limits.
    ''' </summary>
    Private Sub TextBox_dBuV_Ergebnisse_Amplitue_max_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Ergebnisse_Amplitue_max.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Ergebnisse_Amplitue_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Amplitue_max.Text)
            If IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_max.Text) = True Then
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
        End If
    End Sub

    Private Sub TextBox_dBuV_Ergebnisse_Amplitue_min_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Ergebnisse_Amplitue_min.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Ergebnisse_Amplitue_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Amplitue_min.Text)
            If IsNumeric(TextBox_dBuV_Ergebnisse_Amplitue_min.Text) = True Then
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
        End If
    End Sub

    Private Sub TextBox_dBuV_Ergebnisse_Frequenz_max_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Ergebnisse_Frequenz_max.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Ergebnisse_Frequenz_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Frequenz_max.Text)
            If IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_max.Text) = True Then
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
        End If
    End Sub

    Private Sub TextBox_dBuV_Ergebnisse_Frequenz_min_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Ergebnisse_Frequenz_min.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Ergebnisse_Frequenz_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Ergebnisse_Frequenz_min.Text)
            If IsNumeric(TextBox_dBuV_Ergebnisse_Frequenz_min.Text) = True Then
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Places the results settings group box 50 px left of the right edge, using GroupBox5's width.
    ''' The picture box fills the space from x = 10 up to that box. With TabPage2 1000 px wide and
    ''' GroupBox5 300 px, the box's Left is 650 and the picture is 640 px wide, so its right edge
    ''' meets the box. Its height is the page height minus the 25 px top border, so it reaches the
    ''' page bottom.
    ''' </summary>
    Public Sub dBuV_Ergebnisse_Fenster_Anordnen()
        Dim top_border As Integer = 25
        dBuV_Settings_Ergebnisse_GroupBox.Left = Me.TabPage2.Width - Me.GroupBox5.Width - 50
        dBuV_Settings_Ergebnisse_GroupBox.Top = top_border

        PictureBox_dBuV_Ergebnisse.Left = 10
        PictureBox_dBuV_Ergebnisse.Top = top_border


        PictureBox_dBuV_Ergebnisse.Width = dBuV_Settings_Ergebnisse_GroupBox.Left - 10
        PictureBox_dBuV_Ergebnisse.Height = TabPage2.Height - top_border
    End Sub

    ''' <summary>
    ''' Same layout for the time-data tab, using TabPage1 and GroupBox3's width.
    ''' </summary>
    Public Sub dBuV_Zeit_Fenster_Anordnen()
        Dim top_border As Integer = 25
        dBuV_Settings_Zeitdaten_GroupBox.Left = Me.TabPage1.Width - Me.GroupBox3.Width - 50
        dBuV_Settings_Zeitdaten_GroupBox.Top = top_border

        PictureBox_dBuV_Zeitdaten.Left = 10
        PictureBox_dBuV_Zeitdaten.Top = top_border


        PictureBox_dBuV_Zeitdaten.Width = dBuV_Settings_Zeitdaten_GroupBox.Left - 10
        PictureBox_dBuV_Zeitdaten.Height = TabPage1.Height - top_border
    End Sub


    ''' <summary>
    ''' Same Enter pattern as the results limits. The time plot also receives the current node's
    ''' text, or an empty string when aktueller_Node is Nothing. The next three handlers repeat
    ''' this.
    ''' </summary>
    Private Sub TextBox_dBuV_Zeit_Amplitue_max_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Zeit_Amplitue_max.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Zeit_Amplitue_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_Amplitue_max.Text)
            If IsNumeric(TextBox_dBuV_Zeit_Amplitue_max.Text) = True Then
                Dim Knotenname As String = ""
                If IsNothing(aktueller_Node) = False Then
                    Knotenname = aktueller_Node.Text
                End If
                alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Knotenname)


            End If
        End If
    End Sub


    Private Sub TextBox_dBuV_Zeit_Amplitue_min_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Zeit_Amplitue_min.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Zeit_Amplitue_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_Amplitue_min.Text)
            If IsNumeric(TextBox_dBuV_Zeit_Amplitue_min.Text) = True Then
                Dim Knotenname As String = ""
                If IsNothing(aktueller_Node) = False Then
                    Knotenname = aktueller_Node.Text
                End If
                alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Knotenname)
            End If
        End If
    End Sub


    Private Sub TextBox_dBuV_Zeit_max_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Zeit_max.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Zeit_max.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_max.Text)
            If IsNumeric(TextBox_dBuV_Zeit_max.Text) = True Then
                Dim Knotenname As String = ""
                If IsNothing(aktueller_Node) = False Then
                    Knotenname = aktueller_Node.Text
                End If
                alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Knotenname)
            End If
        End If
    End Sub

    Private Sub TextBox_dBuV_Zeit_min_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_dBuV_Zeit_min.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox_dBuV_Zeit_min.Text = wandle_text_mit_n_p_f_in_ENG(TextBox_dBuV_Zeit_min.Text)
            If IsNumeric(TextBox_dBuV_Zeit_min.Text) = True Then
                Dim Knotenname As String = ""
                If IsNothing(aktueller_Node) = False Then
                    Knotenname = aktueller_Node.Text
                End If
                alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Knotenname)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the ini settings on every activation, not only when the form first opens.
    ''' </summary>
    Private Sub Container_dBuV_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Lade_ini_File_dBuV_settings()
    End Sub

    ''' <summary>
    ''' Loads a scan table saved by speicher_RE_Tabelle into Daten_Simulation_Array and resizes the
    ''' grid to the row count stored in the header. Every failed check shows a message box and exits
    ''' with the file closed.
    ''' </summary>
    Public Sub lade_RE_Tabelle(ByVal File_Name As String)


        ' One file number serves both passes over the file.
        Dim FileNr As Short = FreeFile()

        ' Hides the in-grid editor controls so none stays over the grid while it is rebuilt.
        If TextBox1.Visible = True Then
            TextBox1.Visible = False
        End If

        If ComboBox_für_Bandbreite.Visible = True Then
            ComboBox_für_Bandbreite.Visible = False
        End If

        If TextBox_für_Schrittweite.Visible = True Then
            TextBox_für_Schrittweite.Visible = False
        End If

        If ComboBox_Filter.Visible = True Then
            ComboBox_Filter.Visible = False
        End If


        Dim i, j As Integer
        Dim str, ergebnis, S1 As String
        Dim cmd As Object

        Err.Clear()

        'Das Feld muss zunächst geleert werden
        For i = 0 To UBound(Daten_Simulation_Array)
            Daten_Simulation_Array(i, 0) = ""
            Daten_Simulation_Array(i, 1) = ""
            Daten_Simulation_Array(i, 2) = ""
            Daten_Simulation_Array(i, 3) = ""
            Daten_Simulation_Array(i, 4) = ""
            Daten_Simulation_Array(i, 5) = ""
            Daten_Simulation_Array(i, 6) = ""
            Daten_Simulation_Array(i, 7) = ""
            Daten_Simulation_Array(i, 8) = ""
            Daten_Simulation_Array(i, 9) = ""
        Next

        'Zunächst wird das Eingabegrid erzeugt 10 Spalten
        baue_eingabe_grid_auf(10, 1)

        i = 0
        ergebnis = ""
        S1 = ""
        FileOpen(FileNr, File_Name, OpenMode.Input)

        ' First pass only counts the values Input returns. Fewer than 12 rejects the file before
        ' any parsing.
        Do While Not EOF(FileNr)
            Input(FileNr, S1)
            i = i + 1
        Loop
        FileClose(FileNr)

        If i < 12 Then
            ergebnis = "zeilenanzahl stimmt nicht, da hat wer gefummelt"
            GoTo Ausstieg
        End If


        FileOpen(FileNr, File_Name, OpenMode.Input)

        Input(FileNr, S1)
        ' The second accepted string is exactly the header speicher_RE_Tabelle writes, so files
        ' saved by this form pass this check.
        If S1 <> "&H04FF &H04FF &H0000 &H04FF &02A1" And S1 <> "&H04AA &H04FF &HH000 &H04FF &02A1" Then
            ergebnis = "scan from VEL 1"
            GoTo Ausstieg
        End If

        Input(FileNr, S1)
        'Anzahl der vorhandenen Zeilen 
        str = Replace(S1, "chksum = &H000", "")

        ' The third line is free text and is skipped; the fourth holds the version.
        Input(FileNr, S1)
        Input(FileNr, S1)
        ' A lowercase "vel " line is parsed as a number from character 4 and rejected below 2.
        ' Otherwise the line must contain "VEL 3.0" or "VEL 3D", as the saved "VEL 3.0" does.
        If InStr(S1, "vel ") Then
            If CSng(Mid(S1, 4, 5)) < 2 Then
                ergebnis = "Version 1 gefunden"
                GoTo Ausstieg
            End If
        ElseIf Not (InStr(S1, "VEL 3.0") <> 0 Or InStr(S1, "VEL 3D") <> 0) Then
            ergebnis = "keine Version gefunden"
            GoTo Ausstieg
        End If


        i = 0
        j = 0
        Do While Not EOF(FileNr)
            Input(FileNr, S1)
            ' The saver ends every cell with "|", so a row of ten cells splits into eleven parts,
            ' the last one empty. Any other count aborts. The copy loop stops one short of the
            ' last part, which drops that trailing empty part.
            cmd = Split(S1, "|")
            If UBound(cmd) <> 10 Then
                ergebnis = "länge stimmt nicht"
                GoTo Ausstieg2
            End If
            For i = 0 To UBound(cmd) - 1
                Daten_Simulation_Array(j, i) = cmd(i)
            Next

            j = j + 1
        Loop
        FileClose(FileNr)

        'Alte Zeilen im Grid löschen
        i = 0
        ' Calls Zeile_Loeschen RowCount + 2 times to clear the old grid rows.
        j = DataGridView1.RowCount + 1
        For i = 0 To j
            Zeile_Loeschen()
        Next i

        ' Adds count - 1 rows, then builds the grid with the full count. A header count of 5 gives
        ' four Zeile_add calls and baue_eingabe_grid_auf(10, 5).
        j = CInt(str) - 1

        'So viele Zeilen wieder einfugen
        For i = 1 To j
            Zeile_add()
        Next

        baue_eingabe_grid_auf(10, CInt(str))

        Exit Sub

' Format or version errors land here with the message set above.
Ausstieg:

        MessageBox.Show(ergebnis, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        FileClose(FileNr)
        Exit Sub

' A data row with the wrong number of parts lands here.
Ausstieg2:

        MessageBox.Show(ergebnis, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        FileClose(FileNr)

    End Sub




    ''' <summary>
    ''' Writes a summary file for the project. It has a timestamped title line, the data folder
    ''' path, the GUID and seven separator lines. Then come four blocks, one per top node in index
    ''' order. Each block gives a tagged child count, the child texts each followed by "/", and
    ''' seven separators. Two time nodes "A" and "B" give "#Time:2" and "A/B/". The fixed line
    ''' counts let a reader step through the file by position.
    ''' </summary>
    Public Sub dBuV_Speicher_Haupt_Daten(ByVal spath As String, ByVal path_für_Ordner_mit_Daten As String, ByVal Projekt_GUID As String)


        Dim fs_Zeit As New FileStream(spath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sr_Zeit As New StreamWriter(fs_Zeit)

        sr_Zeit.Write("VEL3 dBuV Hauptdaten " & System.DateTime.Now & vbNewLine)
        sr_Zeit.Write(path_für_Ordner_mit_Daten & vbNewLine)
        sr_Zeit.Write(Projekt_GUID & vbNewLine)

        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)


        Dim Haupt_Knotem_Name As String
        Dim Knoten As TreeNode

        sr_Zeit.Write("#Time:" & TreeView_dBuV.Nodes(0).Nodes.Count & vbNewLine)
        Haupt_Knotem_Name = ""
        For Each Knoten In TreeView_dBuV.Nodes(0).Nodes
            Haupt_Knotem_Name = Haupt_Knotem_Name + Knoten.Text + "/"
        Next
        sr_Zeit.Write(Haupt_Knotem_Name & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)


        sr_Zeit.Write("#Settings:" & TreeView_dBuV.Nodes(1).Nodes.Count & vbNewLine)
        Haupt_Knotem_Name = ""
        For Each Knoten In TreeView_dBuV.Nodes(1).Nodes
            Haupt_Knotem_Name = Haupt_Knotem_Name + Knoten.Text + "/"
        Next
        sr_Zeit.Write(Haupt_Knotem_Name & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)

        sr_Zeit.Write("#Limit:" & TreeView_dBuV.Nodes(2).Nodes.Count & vbNewLine)
        Haupt_Knotem_Name = ""
        For Each Knoten In TreeView_dBuV.Nodes(2).Nodes
            Haupt_Knotem_Name = Haupt_Knotem_Name + Knoten.Text + "/"
        Next
        sr_Zeit.Write(Haupt_Knotem_Name & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)


        sr_Zeit.Write("#Frequency:" & TreeView_dBuV.Nodes(3).Nodes.Count & vbNewLine)
        Haupt_Knotem_Name = ""
        For Each Knoten In TreeView_dBuV.Nodes(3).Nodes
            Haupt_Knotem_Name = Haupt_Knotem_Name + Knoten.Text + "/"
        Next
        sr_Zeit.Write(Haupt_Knotem_Name & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)
        sr_Zeit.Write("###################" & vbNewLine)

        sr_Zeit.Close()
        fs_Zeit.Close()
        sr_Zeit.Dispose()
        fs_Zeit.Dispose()


    End Sub

    ''' <summary>
    ''' Writes each element of the node's raw data as one line. A progress bar runs from 0 to the
    ''' array's upper bound, so Value ends exactly at Maximum.
    ''' </summary>
    Public Sub save_Transducer_File_einfach_new(ByVal spath As String, ByVal Knoten As My_dBuV_Node)

        Dim fs_tra As New FileStream(spath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sr_tra As New StreamWriter(fs_tra)

        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True


        Label1_dBuV.Text = "save : " & spath

        Dim i As Integer

        ProgressBar1_dBuV.Minimum = 0
        ProgressBar1_dBuV.Maximum = UBound(Knoten.Datei_roh_Daten)

        For i = 0 To UBound(Knoten.Datei_roh_Daten) Step 1
            ' DoEvents on each line lets the label and progress bar repaint during long writes.
            My.Application.DoEvents()
            sr_tra.WriteLine(Knoten.Datei_roh_Daten(i))
            ProgressBar1_dBuV.Value = i
        Next

        sr_tra.Close()
        fs_tra.Close()
        sr_tra.Dispose()
        fs_tra.Dispose()

        ' The label and bar are shown only while this method runs.
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub

    Public Sub speicher_RE_Tabelle(ByVal File_Name As String)


        Dim FileNr As Short = FreeFile()

        Dim i, j As Integer
        Dim S1 As String

        Err.Clear()
        ' Any runtime error from here on jumps to the message box below, which shows the error
        ' text and closes the file.
        On Error GoTo Ausstieg


        'Öffnet eine datei / überschreibt eine vorhandene datei
        FileOpen(FileNr, File_Name, OpenMode.Output)

        PrintLine(FileNr, "&H04AA &H04FF &HH000 &H04FF &02A1")
        ' The count comes from DataGridView1, not from the array, and the loader uses it to size
        ' the grid.
        PrintLine(FileNr, "chksum = &H000" & DataGridView1.RowCount)
        PrintLine(FileNr, "scan settings for RE v3.0")
        PrintLine(FileNr, "VEL 3.0")


        ' Every array row is written, including blank ones, and every cell is followed by "|". The
        ' loader relies on this when it expects eleven parts per row.
        For i = 0 To UBound(Daten_Simulation_Array)
            S1 = ""
            For j = 0 To UBound(Daten_Simulation_Array, 2)
                S1 = S1 & Daten_Simulation_Array(i, j) & "|"
            Next
            PrintLine(FileNr, S1)
        Next

        FileClose(FileNr)
        Exit Sub

Ausstieg:
5000:
        ' Shows the runtime error's text; the file number is closed afterwards so it can be
        ' reused.
        MessageBox.Show(ErrorToString(), "error in save scan settings", MessageBoxButtons.OK, MessageBoxIcon.Error)

        FileClose(FileNr)

    End Sub

#End Region

End Class
