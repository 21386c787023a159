' Saves the dBuV tree view's project data as files in a folder and manages the tree's layout and
' its multi-selection highlighting. The tree has four top-level branches: time signals, simulation
' settings, limits and simulation results. The reset method builds them, and the save method
' writes one branch per call by its index, emitting a small header file plus a data file written
' by other save helpers for each child. Selection is tracked by node back colour, not by the
' TreeView's own selection, which the select handlers keep cleared. The key handlers use a Ctrl
' flag and the last clicked branch to decide which plot to redraw.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

#Region "global Variablen"
    ''' <summary>
    ''' Holds the Ctrl state from the latest KeyDown or KeyUp on the tree.
    ''' </summary>
    Dim STRG_press_dBuV As Boolean
    ''' <summary>
    ''' Untyped, so it is an Object under Option Strict Off. KeyUp compares it with 0, 2 and 3 to
    ''' choose what to redraw when Ctrl is released.
    ''' </summary>
    Dim Letzter_Node_Maus_Klick
#End Region

#Region "globale Subs dBuV"

    ''' <summary>
    ''' Writes the branch chosen by Unter_knoten_Nummer into folder spath. Each header file has four
    ''' lines: project GUID, node text, node name and the data file name, all derived from the
    ''' child's index. For example, child 2 of time signals gives 2.tin pointing to 2.txt.
    ''' FileMode.Create overwrites files of the same name, but files for higher indices left from an
    ''' earlier save remain.
    ''' </summary>
    Sub dBuV_Speicher_Unterknoten_Daten(ByVal spath As String, ByVal t_View As TreeView, ByVal Haupt_Knoten_Nummer As Integer, ByVal Unter_knoten_Nummer As Integer, ByVal Projekt_GUID As String)
        Select Case Unter_knoten_Nummer
            Case 0
                ' An empty time-signal branch returns before any file is written.
                If t_View.Nodes.Item(0).Nodes.Count < 1 Then
                    Exit Sub
                End If
                For dummy = 0 To t_View.Nodes.Item(0).Nodes.Count - 1
                    Dim fs As New FileStream(spath & "\" & dummy & ".tin", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                    Dim sw As New StreamWriter(fs)
                    sw.WriteLine(Projekt_GUID)
                    sw.WriteLine(t_View.Nodes.Item(0).Nodes.Item(dummy).Text)
                    sw.WriteLine(t_View.Nodes.Item(0).Nodes.Item(dummy).Name)
                    sw.WriteLine(dummy & ".txt")
                    sw.Close()
                    fs.Close()
                    sw.Dispose()
                    fs.Dispose()
                    ' Each time signal costs two 500 ms pauses, so saving n signals takes at least
                    ' n seconds.
                    Threading.Thread.Sleep(500)
                    Dim n_d As My_dBuV_Node
                    n_d = t_View.Nodes.Item(0).Nodes.Item(dummy)
                    ' The signal data goes to the file named on the header's fourth line.
                    save_time_signal_einfach_new(spath & "\" & dummy & ".txt", t_View.Nodes.Item(0).Nodes.Item(dummy))
                    Threading.Thread.Sleep(500)
                Next
            ' set.sin stores the GUI state one value per line in a fixed order. A reader must
            ' follow the same order, and inserting or removing a line shifts every value after it.
            Case 1
                '### save simulation settings SCP + Transducer
                Dim fs As New FileStream(spath & "\set.sin", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                Dim sw As New StreamWriter(fs)

                sw.WriteLine(Projekt_GUID)

                sw.WriteLine("GUI")
                ' Booleans are written as the text True or False.
                sw.WriteLine(use_slow_algo_RadioButton.Checked)
                sw.WriteLine(use_fast_algo_RadioButton.Checked)
                ' If nothing is selected in a combo box, an empty line is written.
                sw.WriteLine(dBuV_over_Sampling_slow_Algo_ComboBox1.SelectedItem)
                sw.WriteLine(dBuV_over_Sampling_fast_Algo_ComboBox2.SelectedItem)
                sw.WriteLine(dBuV_over_Lap_fast_Algo_RadioButton1.Checked)
                sw.WriteLine(dBuV_no_over_Lap_fast_Algo_RadioButton2.Checked)
                sw.WriteLine(dBuV_Speicher_Max_RadioButton3.Checked)
                sw.WriteLine(dBuV_Speicher_user_Limit_Max_RadioButton5.Checked)
                sw.WriteLine(dBuV_Speicher_user_Limit_Max_TextBox1.Text)
                sw.WriteLine(dBuV_Speicher_Memory_Max_RadioButton4.Checked)

                sw.WriteLine(Single_Shot_RadioButton2.Checked)
                sw.WriteLine(Single_Shot_TextBox2.Text)
                sw.WriteLine(Single_Shot_RadioButton1.Checked)
                sw.WriteLine(Single_Shot_TextBox1.Text)
                sw.WriteLine(single_shot_ComboBox_Fenster.SelectedItem)

                sw.WriteLine(Transducer_off_RadioButton.Checked)
                sw.WriteLine(Transducer_const_RadioButton.Checked)
                sw.WriteLine(Transduce_const_Wert_TextBox.Text)
                sw.WriteLine(Transducer_file_RadioButton.Checked)
                sw.WriteLine(Transducer_FileName_TextBox.Text)
                sw.WriteLine("scan :")
                sw.WriteLine("sca.sca")
                ' The flag is true only when the Transducer node (settings child 1) has exactly
                ' one child. The file name tra.tra is written either way.
                If TreeView_dBuV.Nodes(1).Nodes(1).Nodes.Count = 1 Then
                    sw.WriteLine("Transducer Data : true")
                    sw.WriteLine("tra.tra")
                Else
                    sw.WriteLine("Transducer Data : False")
                    sw.WriteLine("tra.tra")
                End If


                sw.WriteLine(dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked)
                sw.WriteLine(dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text)
                sw.WriteLine(qp_slow_CheckBox.Checked)
                sw.WriteLine("")

                sw.WriteLine("properties colour, width, style for time signals:")
                ' A count line is followed by one line per node with 12 space-separated values:
                ' colour, width and style for each of y1 to y4. Splitting on spaces works only if
                ' no value contains a space.
                sw.WriteLine("number of time signals:" & CStr(t_View.Nodes(0).Nodes.Count))
                If t_View.Nodes(0).Nodes.Count = 0 Then
                Else
                    Dim nn As My_dBuV_Node
                    For Each nn In TreeView_dBuV.Nodes(0).Nodes
                        sw.WriteLine("propertiesTime " & nn.Farbe_data_Node_y1 & " " & nn.Strich_Dicke_data_Node_y1 & " " & nn.Strich_Art_data_Node_y1 & " " & nn.Farbe_data_Node_y2 & " " & nn.Strich_Dicke_data_Node_y2 & " " & nn.Strich_Art_data_Node_y2 & " " & nn.Farbe_data_Node_y3 & " " & nn.Strich_Dicke_data_Node_y3 & " " & nn.Strich_Art_data_Node_y3 & " " & nn.Farbe_data_Node_y4 & " " & nn.Strich_Dicke_data_Node_y4 & " " & nn.Strich_Art_data_Node_y4)
                    Next
                End If
                sw.WriteLine("properties colour, width, style for limit signals:")
                sw.WriteLine("number of limit signals:" & CStr(t_View.Nodes(2).Nodes.Count))
                If t_View.Nodes(2).Nodes.Count = 0 Then
                Else
                    Dim nn As My_dBuV_Node
                    For Each nn In TreeView_dBuV.Nodes(2).Nodes
                        sw.WriteLine("propertiesLimit " & nn.Farbe_data_Node_y1 & " " & nn.Strich_Dicke_data_Node_y1 & " " & nn.Strich_Art_data_Node_y1 & " " & nn.Farbe_data_Node_y2 & " " & nn.Strich_Dicke_data_Node_y2 & " " & nn.Strich_Art_data_Node_y2 & " " & nn.Farbe_data_Node_y3 & " " & nn.Strich_Dicke_data_Node_y3 & " " & nn.Strich_Art_data_Node_y3 & " " & nn.Farbe_data_Node_y4 & " " & nn.Strich_Dicke_data_Node_y4 & " " & nn.Strich_Art_data_Node_y4)
                    Next
                End If
                sw.WriteLine("properties colour, width, style for results signals:")
                sw.WriteLine("number of results signals:" & CStr(t_View.Nodes(3).Nodes.Count))
                If t_View.Nodes(3).Nodes.Count = 0 Then
                Else
                    Dim nn As My_dBuV_Node
                    For Each nn In TreeView_dBuV.Nodes(3).Nodes
                        sw.WriteLine("propertiesResults " & nn.Farbe_data_Node_y1 & " " & nn.Strich_Dicke_data_Node_y1 & " " & nn.Strich_Art_data_Node_y1 & " " & nn.Farbe_data_Node_y2 & " " & nn.Strich_Dicke_data_Node_y2 & " " & nn.Strich_Art_data_Node_y2 & " " & nn.Farbe_data_Node_y3 & " " & nn.Strich_Dicke_data_Node_y3 & " " & nn.Strich_Art_data_Node_y3 & " " & nn.Farbe_data_Node_y4 & " " & nn.Strich_Dicke_data_Node_y4 & " " & nn.Strich_Art_data_Node_y4)
                    Next
                End If
                sw.Close()
                fs.Close()
                sw.Dispose()
                fs.Dispose()
                ' Once set.sin is closed, the scan table is saved to sca.sca.
                Threading.Thread.Sleep(50)

                '### save scan Table
                speicher_RE_Tabelle(spath & "\sca.sca")

                Dim n_d As My_dBuV_Node
                n_d = t_View.Nodes(1).Nodes(1)
                ' tra.tra is written only if the transducer child exists and has raw data. If the
                ' data is Nothing, the method returns and set.sin keeps its true flag without a
                ' tra.tra.
                If TreeView_dBuV.Nodes(1).Nodes(1).Nodes.Count = 1 Then
                    Dim n_d_T As My_dBuV_Node
                    n_d_T = TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0)
                    If IsNothing(n_d_T.Datei_roh_Daten) Then
                        Exit Sub
                    Else
                        save_Transducer_File_einfach_new(spath & "\tra.tra", n_d_T)
                    End If
                End If
            ' Limits follow the time-signal pattern, with .lin headers pointing to .lim data files
            ' and 50 ms pauses.
            Case 2
                If t_View.Nodes.Item(2).Nodes.Count < 1 Then
                    Exit Sub
                End If
                For dummy = 0 To t_View.Nodes.Item(2).Nodes.Count - 1
                    Dim fs As New FileStream(spath & "\" & dummy & ".lin", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                    Dim sw As New StreamWriter(fs)
                    sw.WriteLine(Projekt_GUID)
                    sw.WriteLine(t_View.Nodes.Item(2).Nodes.Item(dummy).Text)
                    sw.WriteLine(t_View.Nodes.Item(2).Nodes.Item(dummy).Name)
                    sw.WriteLine(dummy & ".lim")
                    sw.Close()
                    fs.Close()
                    sw.Dispose()
                    fs.Dispose()
                    Threading.Thread.Sleep(50)
                    Dim n_d As My_dBuV_Node
                    n_d = t_View.Nodes.Item(2).Nodes.Item(dummy)
                    ' The limit line is saved with an empty string as its third argument.
                    save_Limit_Line_einfach_new(spath & "\" & dummy & ".lim", n_d, "")
                Next
            ' Results use .ein headers pointing to .fdd files. An empty branch is skipped by the
            ' count test rather than by an early return.
            Case 3
                If t_View.Nodes.Item(3).Nodes.Count >= 1 Then
                    For dummy = 0 To t_View.Nodes.Item(3).Nodes.Count - 1
                        Dim fs As New FileStream(spath & "\" & dummy & ".ein", FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                        Dim sw As New StreamWriter(fs)
                        sw.WriteLine(Projekt_GUID)
                        sw.WriteLine(t_View.Nodes.Item(3).Nodes.Item(dummy).Text)
                        sw.WriteLine(t_View.Nodes.Item(3).Nodes.Item(dummy).Name)
                        sw.WriteLine(dummy & ".fdd")
                        sw.Close()
                        fs.Close()
                        sw.Dispose()
                        fs.Dispose()
                        Threading.Thread.Sleep(50)
                        Dim n_d As My_dBuV_Node
                        n_d = t_View.Nodes.Item(3).Nodes.Item(dummy)
                        RE_speicher_sim_results(spath & "\" & dummy & ".fdd", n_d)
                    Next
                End If
            ' -1, and any index not listed, writes nothing.
            Case -1
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch. It adds four top-level nodes named Hauptknoten_0 to
    ''' Hauptknoten_3 with their index as Tag, then four settings children, all named
    ''' Simulations_Settings and told apart only by Tag 0 to 3. The save method and key handlers
    ''' address nodes by these positions, so the order matters; for example, Transducer must stay at
    ''' settings index 1.
    ''' </summary>
    Public Sub Treeview_dBuV_zurücksetzen()
        TreeView_dBuV.Nodes.Clear()
        Dim Haupt_Knoten(3) As String
        Haupt_Knoten(0) = "time signals"
        Haupt_Knoten(1) = "simulation settings"
        Haupt_Knoten(2) = "limits"
        Haupt_Knoten(3) = "simulation results"
        Dim dummy As Integer
        For dummy = 0 To UBound(Haupt_Knoten)
            Dim n As New My_dBuV_Node
            n.Text = Haupt_Knoten(dummy)
            n.Name = "Hauptknoten_" & dummy.ToString
            n.Tag = dummy.ToString
            n.SelectedImageIndex = 0
            n.ImageIndex = 0
            TreeView_dBuV.Nodes.Add(n)
        Next
        '### Hauptknoten_1
        Dim scan_T(3) As String
        scan_T(0) = "Scan Tabelle"
        scan_T(1) = "Transducer"
        scan_T(2) = "Single Shot"
        scan_T(3) = "Simulation Einstellungen"
        For dummy = 0 To UBound(scan_T)
            Dim n As New My_dBuV_Node
            n.Text = scan_T(dummy)
            n.Name = "Simulations_Settings"
            n.Tag = dummy.ToString
            n.SelectedImageIndex = 0
            n.ImageIndex = 0
            TreeView_dBuV.Nodes.Item(1).Nodes.Add(n)
        Next
    End Sub

    ''' <summary>
    ''' Walks depth-first and collects highlighted or TreeView-selected leaf nodes into n_colect.
    ''' The array grows by one after each hit, so the caller must pass an array whose last slot is
    ''' free, such as one created with ReDim x(0). On return the last slot is empty. Example: two
    ''' hits turn a one-element array into three elements, with items 0 and 1 filled and UBound = 2.
    ''' </summary>
    Sub Suche_alle_Selektierten_Knoten_dBuV(ByRef n As My_dBuV_Node, ByRef n_colect() As My_dBuV_Node)
        ' GetNodeCount(True) counts all descendants, so only leaves are collected. Recursion still
        ' visits every child.
        If n.GetNodeCount(True) = 0 Then
            If (n.BackColor = Knoten_Selektiert_Back_Farbe_dBuV) Or (n.IsSelected = True) Then
                n_colect(UBound(n_colect)) = n
                ReDim Preserve n_colect(UBound(n_colect) + 1)
            End If
        End If
        Dim child As My_dBuV_Node
        For Each child In n.Nodes
            Suche_alle_Selektierten_Knoten_dBuV(child, n_colect)
        Next
    End Sub

    ''' <summary>
    ''' Resets all descendants of n to white background and black text, but not n itself.
    ''' </summary>
    Sub TreeView_dBuV_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(ByRef n As My_dBuV_Node)
        Dim child As My_dBuV_Node
        For Each child In n.Nodes
            child.BackColor = Color.White
            child.ForeColor = Color.Black
            TreeView_dBuV_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(child)
        Next
    End Sub

#End Region

#Region "Event_handle"
    ''' <summary>
    ''' Clearing SelectedNode in both select handlers keeps the TreeView's own selection empty. Back
    ''' colour then carries the multi-selection.
    ''' </summary>
    Private Sub TreeView_dBuV_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView_dBuV.AfterSelect
        TreeView_dBuV.SelectedNode = Nothing
    End Sub

    Private Sub TreeView_dBuV_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView_dBuV.BeforeSelect
        TreeView_dBuV.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Label editing is switched off after every edit, so only the F2 path turns it back on. Empty
    ''' or whitespace-only labels are cancelled and the old text stays.
    ''' </summary>
    Private Sub TreeView_dBuV_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles TreeView_dBuV.AfterLabelEdit
        TreeView_dBuV.LabelEdit = False
        If e.Label Is Nothing OrElse e.Label.Trim.Length = 0 Then
            e.CancelEdit = True
        End If
    End Sub

    ''' <summary>
    ''' Set on KeyDown only, so the Ctrl+A test in KeyUp sees the Ctrl state from the most recent
    ''' KeyDown.
    ''' </summary>
    Dim STRG_Taste_Start As Boolean
    Private Sub TreeView_dBuV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_dBuV.KeyDown
        STRG_press_dBuV = e.Control
        STRG_Taste_Start = e.Control
        ' Space autoscales the plot on the active tab: tab 0 is the time plot, and tab 1 is the
        ' results plot, whose zoom flag is cleared first.
        If e.KeyValue = Keys.Space Then
            If TabControl1.SelectedIndex = 0 Then
                dBuV_Autoscale_Zeit("xy")
            End If
            If TabControl1.SelectedIndex = 1 Then
                dBuV_Ergebnisse_Zomm_space = False
                dBuV_Autoscale_Ergebnisse("xy")
            End If
        End If
    End Sub

    Private Sub TreeView_dBuV_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_dBuV.KeyUp
        ' Ctrl+A applies to the current node if its name contains "Ergebniss" or "Zeitsignal"
        ' (InStr returns a position, and nonzero counts as True). All siblings are highlighted,
        ' the matching selection list is replaced by their texts, and that plot is redrawn.
        If (e.KeyCode = Keys.A) AndAlso (STRG_Taste_Start = True) AndAlso Not (IsNothing(aktueller_Node)) Then
            If InStr(aktueller_Node.Name, "Ergebniss") Then
                ' A top-level node has no parent, so Ctrl+A on it does nothing.
                If IsNothing(CType(aktueller_Node.Parent, My_dBuV_Node)) Then
                    Exit Sub
                Else
                    Welche_dBuV_Ergebnisse_wurden_Selektiert.Clear()
                    Dim n As My_dBuV_Node
                    For Each n In aktueller_Node.Parent.Nodes
                        n.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                        n.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                        Welche_dBuV_Ergebnisse_wurden_Selektiert.Add(n.Text)
                    Next
                    ' 99 matches none of the values tested on Ctrl release below, so a later Ctrl
                    ' release redraws nothing.
                    Letzter_Node_Maus_Klick = 99
                    alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
                End If
            End If
            If InStr(aktueller_Node.Name, "Zeitsignal") Then
                If IsNothing(CType(aktueller_Node.Parent, My_dBuV_Node)) Then
                    Exit Sub
                Else
                    Welche_dBuV_Zeitsignale_wurden_Selektiert.Clear()
                    Dim n As My_dBuV_Node
                    For Each n In aktueller_Node.Parent.Nodes
                        n.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
                        n.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
                        Welche_dBuV_Zeitsignale_wurden_Selektiert.Add(n.Text)
                    Next
                    Letzter_Node_Maus_Klick = 99
                    Dim Text_anzeigen As String = ""
                    If Not IsNothing(aktueller_Node) Then
                        Text_anzeigen = aktueller_Node.Text
                    End If
                    alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Text_anzeigen)
                End If
            End If
        End If
        ' F2 starts a rename only for nodes named exactly "Ergebniss" or "Zeitsignal", and enables
        ' LabelEdit just for that edit.
        If (e.KeyCode = Keys.F2) AndAlso Not IsNothing(aktueller_Node) Then
            If aktueller_Node.Name = "Ergebniss" Or aktueller_Node.Name = "Zeitsignal" Then
                TreeView_dBuV.LabelEdit = True
                aktueller_Node.BeginEdit()
            End If
        End If
        STRG_press_dBuV = e.Control
        ' Releasing Ctrl redraws the selection built up by Ctrl-clicks: 0 redraws time signals,
        ' and 2 or 3 redraws results.
        If e.KeyCode = System.Windows.Forms.Keys.ControlKey Then
            If Letzter_Node_Maus_Klick = 0 Then
                Dim Text_anzeigen As String = ""
                If Not IsNothing(aktueller_Node) Then
                    Text_anzeigen = aktueller_Node.Text
                End If
                alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Text_anzeigen)
            End If
            If Letzter_Node_Maus_Klick = 2 Then
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
            If Letzter_Node_Maus_Klick = 3 Then
                alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the highlight from every top-level node and, through the recursive helper, from the
    ''' whole tree.
    ''' </summary>
    Public Sub Lösche_im_Treeview_dBuV_alle_Selekted_Nodes()
        Dim child As My_dBuV_Node
        For Each child In TreeView_dBuV.Nodes
            child.BackColor = Color.White
            child.ForeColor = Color.Black
            TreeView_dBuV_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(child)
        Next
    End Sub
#End Region

End Class
