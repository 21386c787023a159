' Partial form class that builds model-tree nodes for RLC elements, sources and wires, switches
' the ground plane, creates, opens and saves projects, exports frequency points, imports EMCoS
' data and drives the result plots. Each element becomes a child of one root of TreeView_3D,
' chosen by an index such as Treeview_3D_RLC, and carries a comma-separated Tag string; the save
' handler writes those roots into files under one data folder, stamped with a shared project ID.
' UserControl11 holds the 3D view, so new and open clear it before the tree, and
' GND_Plane_Hash_Code links the ground node to its 3D object. Most plot handlers first push a
' setting to the selected node, then redraw current and voltage.
Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A value of 0 is shown as 100. When the value reaches the maximum, the maximum grows to ten
    ''' times the value, so the assignment stays in range; for example 150 against a maximum of 100
    ''' sets the maximum to 1500 and the bar to 150.
    ''' </summary>
    Private Sub UpdateprogressControl(ByVal MyControl As ProgressBar, ByVal wert As Integer)
        If wert = 0 Then
            wert = 100
        End If
        If wert >= MyControl.Maximum Then
            MyControl.Maximum = wert * 10
        End If
        MyControl.Value = wert
        MyControl.Refresh()
    End Sub
    ''' <summary>
    ''' Once a label shows "ENDE" it is frozen; Timer1_Tick counts these frozen labels to detect
    ''' finished processes.
    ''' </summary>
    Private Sub UpdateLabelsControl(ByVal MyControl As Label, ByVal wert As String)
        If MyControl.Text <> "ENDE" Then
            MyControl.Text = wert
            MyControl.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Sets pause when the number of labels in Simulation_Fortschritt whose name contains "Fertig"
    ''' and whose text is "ENDE" equals prozesse_gestartet. With no processes started and no such
    ''' labels both counts are 0, so pause is set as well.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim control_prüfung As System.Object
        Dim status As Integer = 0

        For Each control_prüfung In Simulation_Fortschritt.Controls

            ' The loop variable is typed Object, so Name and text are resolved late-bound on every
            ' control in the panel.
            If TypeOf control_prüfung Is Label And InStr(control_prüfung.Name, "Fertig") <> 0 AndAlso control_prüfung.text = "ENDE" Then
                status = status + 1
            End If
        Next

        If prozesse_gestartet = status Then
            pause = True
        End If

    End Sub
    ''' <summary>
    ''' Builds the Tag for an RLC element and adds it under the RLC root. Only "RLC_Ser" and
    ''' "RLC_Par" fill name and tag; any other type still inserts a node, but with empty name and
    ''' tag.
    ''' </summary>
    Public Sub Erstelle_Knoten_für_ein_RLC(ByVal label As String, ByVal Art_des_RLC As String, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal R_Ser As String, ByVal L_Ser As String, ByVal C_Ser As String, ByVal ID_Hash_Code As String)
        Dim node_name As String = ""
        Dim node_Tag As String = ""
        If Art_des_RLC = "RLC_Ser" Then
            node_name = label
            ' Each value is appended directly after its key with no separator. Example: label
            ' "R1", RLC_Ser, start (0,0,0), end (0,0,1), R "50", L "0", C "0" gives
            ' "LD,RLC_Ser,0,0,0,0,0,0,1,-1,R_Ser50,L_Ser0,C_Ser0". The coordinates use
            ' Double.ToString, which formats by the current culture.
            node_Tag = "LD," & Art_des_RLC & ",0," & x_start.ToString & "," & y_start.ToString & "," & z_start.ToString & "," & x_ende.ToString & "," & y_ende.ToString & "," & z_ende.ToString & ",-1" & ",R_Ser" & R_Ser & ",L_Ser" & L_Ser & ",C_Ser" & C_Ser
        End If
        If Art_des_RLC = "RLC_Par" Then
            node_name = label
            ' The parallel variant takes its values from the same R_Ser, L_Ser and C_Ser
            ' parameters and changes only the key prefixes to R_Par, L_Par and C_Par.
            node_Tag = "LD," & Art_des_RLC & ",0," & x_start.ToString & "," & y_start.ToString & "," & z_start.ToString & "," & x_ende.ToString & "," & y_ende.ToString & "," & z_ende.ToString & ",-1" & ",R_Par" & R_Ser & ",L_Par" & L_Ser & ",C_Par" & C_Ser
        End If
        Modell_Unterknoten_einfügen(TreeView_3D, Treeview_3D_RLC, node_name, node_Tag, ID_Hash_Code)

    End Sub
    ''' <summary>
    ''' Source Tag layout: "EX,&lt;type&gt;,0,x1,y1,z1,x2,y2,z2,-1", then the keys Quelle_oder_File,
    ''' Amplitude, Phase, Innenwiderstand and Pfad_für_Datei, each followed directly by its value.
    ''' The node goes under the sources root.
    ''' </summary>
    Public Sub Erstelle_Knoten_für_eine_Quelle(ByVal label As String, ByVal Art_der_Quelle As String, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal Quelle_oder_File As String, ByVal Amplitude As Double, ByVal Phase As Double, ByVal Innenwiderstand As Double, ByVal Pfad_für_Datei As String, ByVal ID_Hash_Code As String)
        Dim node_name As String = ""
        Dim node_Tag As String = ""
        node_name = label
        node_Tag = "EX," & Art_der_Quelle & ",0," & x_start.ToString & "," & y_start.ToString & "," & z_start.ToString & "," & x_ende.ToString & "," & y_ende.ToString & "," & z_ende.ToString & ",-1" & ",Quelle_oder_File" & Quelle_oder_File & ",Amplitude" & Amplitude & ",Phase" & Phase & ",Innenwiderstand" & Innenwiderstand & ",Pfad_für_Datei" & Pfad_für_Datei
        Modell_Unterknoten_einfügen(TreeView_3D, Treeview_3D_Quellen, node_name, node_Tag, ID_Hash_Code)
    End Sub
    ''' <summary>
    ''' Wire Tag layout: "GW,&lt;segments&gt;,0,x1,y1,z1,x2,y2,z2,&lt;radius&gt;", followed by a
    ''' literal trailing field. Haupt_oder_Unterknoten at 0 or below places the node directly under
    ''' the models root; a positive value places it in the group named by Name_des_Unterknoten.
    ''' </summary>
    Public Sub Erstelle_Knoten_für_ein_Wire(ByVal label As String, ByVal Segmente As Integer, ByVal x_start As Double, ByVal y_start As Double, ByVal z_start As Double, ByVal x_ende As Double, ByVal y_ende As Double, ByVal z_ende As Double, ByVal radius As Double, ByVal ID_Hash_Code As String, ByVal Haupt_oder_Unterknoten As Integer, ByVal Name_des_Unterknoten As String)
        Dim node_name As String = ""
        Dim node_Tag As String = ""
        node_name = label
        node_Tag = "GW," & Segmente & ",0," & x_start.ToString & "," & y_start.ToString & "," & z_start.ToString & "," & x_ende.ToString & "," & y_ende.ToString & "," & z_ende.ToString & "," & radius.ToString & ",Zweite Zeile fuer Transform"
        If Haupt_oder_Unterknoten <= 0 Then
            Modell_Unterknoten_einfügen(TreeView_3D, Treeview_3D_Modelle, node_name, node_Tag, ID_Hash_Code)
        Else
            Modell_Unterknoten_einfügen_in_eine_Gruppe(TreeView_3D, Treeview_3D_Modelle, node_name, node_Tag, ID_Hash_Code, Name_des_Unterknoten)
        End If
    End Sub
    ''' <summary>
    ''' Switches to freespace. The second "/"-separated part of GND_Plane_Hash_Code names the 3D
    ''' object to delete, so the code needs at least one "/"; the reset value "0/0" meets this. The
    ''' first child of the ground root is then reset, and its Tag "0/0" marks freespace for the
    ''' other ground button.
    ''' </summary>
    Private Sub Button_add_freespace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_add_freespace.Click
        Dim helpArray() As String = GND_Plane_Hash_Code.Split("/")
        UserControl11.Loesche_ein_erstelltes_Ojekt(helpArray(1))
        TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Text = "freespace"
        TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Name = "GND_Plane"
        TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Tag = "0/0"

    End Sub
    Private Sub Button_add_GND_perfect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_add_GND_perfect.Click
        ' Equivalent to Tag = "0/0": a ground is added only while freespace is active, so repeated
        ' clicks do not add a second ground object.
        If Not (TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Tag <> "0/0") Then
            GND_Plane_Hash_Code = UserControl11.GND_als_3D_objekt_hinzufügen("perfectly conducting ground")
            TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Text = "perfectly conducting ground"
            TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Name = "GND_Plane"
            ' The hash code is stored both in the field and in the node Tag, so a later freespace
            ' click can find the 3D object and the tree shows that a ground exists.
            TreeView_3D.Nodes(Treeview_3D_GND_Plane).Nodes(0).Tag = GND_Plane_Hash_Code

        End If
    End Sub
    Private Sub Grid_ON_OFF_ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid_ON_OFF_ToolStripButton1.Click
        ' Passes False to the grid switch; the new and open handlers pass True after clearing.
        UserControl11.Grid_an_aus(False)
    End Sub
    Private Sub new_ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles new_ToolStripButton1.Click
        ' The 3D view is cleared before the tree, then the grid setting is restored, giving an
        ' empty project.
        UserControl11.Loesche_gesamten_3D_Container()
        Treeview_löschen(TreeView_3D)
        UserControl11.Grid_an_aus(True)
    End Sub
    Private Sub open_File_ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles open_File_ToolStripButton1.Click
        Container_3D_OpenFileDialog.FileName = ""
        Container_3D_OpenFileDialog.Filter = "VEL3|*.3dm;"
        If Container_3D_OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Only a name containing ".3dm" is loaded. The view and tree are cleared before
            ' reading, so a failed read leaves an empty project, and objects are drawn only when
            ' the reader returns True.
            If InStr(Container_3D_OpenFileDialog.FileName, ".3dm") > 0 Then
                UserControl11.Loesche_gesamten_3D_Container()
                Treeview_löschen(TreeView_3D)
                UserControl11.Grid_an_aus(True)
                If Lese_Projekt_in_Treeview_3D_neu(TreeView_3D, Container_3D_OpenFileDialog.FileName) Then
                    alle_Knoten_als_3D_Objekte_Darstellen()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the tree as a ".3dm" main file plus a sibling folder "&lt;name&gt;_VEL3DData" that
    ''' holds one text file per root and result subfolders. Example: if nur_FileName yields
    ''' "proj.3dm" for "C:\p\proj.3dm", the folder path is "C:\p\", the base name is "proj" and the
    ''' data folder is "C:\p\proj_VEL3DData".
    ''' </summary>
    Private Sub speicher_File_ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speicher_File_ToolStripButton1.Click
        Dim D3_File_Namen_Alleine As String
        Dim D3_File_Namen_Ordner_Pfad As String
        Dim D3_File_Namen_Ext As String
        Dim D3_File_Ordner_Daten_Pfad As String
        Dim D3_Project_ID As String


        Container_3D_SaveFileDialog.FileName = "01_test"
        Container_3D_SaveFileDialog.Filter = "VEL3D Daten (*.3dm)|*.3dm"
        If Container_3D_SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            D3_File_Namen_Ordner_Pfad = Container_3D_SaveFileDialog.FileName
            ' Replace removes every occurrence of the file-name text from the full path, not only
            ' the trailing one.
            D3_File_Namen_Ordner_Pfad = Replace(D3_File_Namen_Ordner_Pfad, nur_FileName(D3_File_Namen_Ordner_Pfad), "")
            D3_File_Namen_Alleine = nur_FileName_ohne_Extension(Container_3D_SaveFileDialog.FileName)
            D3_File_Namen_Ext = D3_File_Namen_Alleine & "_VEL3DData"
            D3_File_Ordner_Daten_Pfad = D3_File_Namen_Ordner_Pfad & D3_File_Namen_Ext

            ' The protocol box is docked over the form so the user sees progress messages during
            ' the save.
            Protokol_3D_TextBox.Visible = True
            Protokol_3D_TextBox.Dock = DockStyle.Fill
            Protokol_3D_TextBox.Clear()

            Protokol_3D_TextBox.AppendText("speicher Projekt Daten ...." & vbCrLf)
            ' Any old data folder is deleted first, and the loop polls every 100 ms until it is
            ' really gone, for at most 10 s. DoEvents keeps the window painting meanwhile. Recreating
            ' the folders before deletion finishes would race with it; a folder that is still there
            ' makes the first erstelle_dir below fail with its message.
            If (ist_Folder_vorhanden(D3_File_Ordner_Daten_Pfad)) Then
                Protokol_3D_TextBox.AppendText("lösche alte Projekt Daten ....start....." & vbCrLf)
                delete_folder(D3_File_Ordner_Daten_Pfad)
                Dim Warte_Schritte As Integer = 0
                While (ist_Folder_vorhanden(D3_File_Ordner_Daten_Pfad)) And Warte_Schritte < 100
                    My.Application.DoEvents()
                    Threading.Thread.Sleep(100)
                    Warte_Schritte += 1
                End While
                Protokol_3D_TextBox.AppendText("lösche alte Projekt Daten ....ende....." & vbCrLf)
            End If
            ' The folder tree is then created one level at a time, parent before child, with short
            ' pauses between steps. Any failure shows a message and aborts, leaving the folders
            ' already created, and no data files are written.
            Threading.Thread.Sleep(500)
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad) Then
                MessageBox.Show("DatenOrdner konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Threading.Thread.Sleep(100)
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad & "\Data") Then
                MessageBox.Show("DatenOrdner konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Threading.Thread.Sleep(100)
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad & "\Data\i_f") Then
                MessageBox.Show("DatenOrdner i(f) konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Threading.Thread.Sleep(100)
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad & "\Data\u_f") Then
                MessageBox.Show("DatenOrdner u(f) konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Threading.Thread.Sleep(100)

            ' Data\i_geo is created, but this handler writes nothing into it.
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad & "\Data\i_geo") Then
                MessageBox.Show("DatenOrdner i(geo) konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad & "\Data_Memory") Then
                MessageBox.Show("DatenOrdner konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Threading.Thread.Sleep(100)
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad & "\Data_Memory\i_f") Then
                MessageBox.Show("DatenOrdner i(f) konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Threading.Thread.Sleep(100)
            If Not erstelle_dir(D3_File_Ordner_Daten_Pfad & "\Data_Memory\u_f") Then
                MessageBox.Show("DatenOrdner u(f) konnte nicht erstellt werden !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' A new GUID is made for each save and passed to the main file and to every sub-file,
            ' so all files of one save share an ID and a later save gets a different one.
            D3_Project_ID = Guid.NewGuid.ToString()

            Threading.Thread.Sleep(100)
            ' The main file receives only the data folder's name, not its full path, and lies next
            ' to that folder.
            Speicher_Haupt_Daten(D3_File_Namen_Ordner_Pfad & D3_File_Namen_Alleine & ".3dm", D3_File_Namen_Ext, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Modelle ........" & vbCrLf)
            ' Structure roots pass -1 and Settings passes 0. The result roots pass a folder path,
            ' with 1 for the current folder and 2 for the voltage folder.
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Modelle.txt", TreeView_3D, Treeview_3D_Modelle, -1, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Ports ........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Ports.txt", TreeView_3D, Treeview_3D_Ports, -1, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Quellen ........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Quellen.txt", TreeView_3D, Treeview_3D_Quellen, -1, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher RLC ........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\RLC.txt", TreeView_3D, Treeview_3D_RLC, -1, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher GND ........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\GND.txt", TreeView_3D, Treeview_3D_GND_Plane, -1, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Setting ........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Settings.txt", TreeView_3D, Treeview_3D_Simulations_Settings, 0, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Ströme über Frequenz........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Data\i_f", TreeView_3D, Treeview_3D_Ergebnisse, 1, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Spannung über Frequenz........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Data\u_f", TreeView_3D, Treeview_3D_Ergebnisse, 2, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Ströme über Frequenz memory........" & vbCrLf)
            ' The same two result folders are written again from the temporary result root into
            ' Data_Memory, so both result sets are kept side by side.
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Data_Memory\i_f", TreeView_3D, Treeview_3D_Ergebnisse_tmp, 1, D3_Project_ID)
            Protokol_3D_TextBox.AppendText("speicher Spannung über Frequenz memory........" & vbCrLf)
            Speicher_Unterknoten_Daten(D3_File_Ordner_Daten_Pfad & "\Data_Memory\u_f", TreeView_3D, Treeview_3D_Ergebnisse_tmp, 2, D3_Project_ID)

            Protokol_3D_TextBox.AppendText("speicher fertig !!!!" & vbCrLf)

        End If
    End Sub
    ''' <summary>
    ''' Switches the current scale to manual entry: the labels are hidden and the text boxes are
    ''' shown. If either box still holds the placeholder "xx A", both boxes are filled from the
    ''' labels so they start from the displayed range.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Skalierung_Strom_3D = True

        Label_3D_max_wert.Visible = False
        Label_3D_min_wert.Visible = False
        Text_Box_3D_max_wert.Visible = True
        Text_Box_3D_min_wert.Visible = True

        If Text_Box_3D_max_wert.Text = "xx A" Or Text_Box_3D_min_wert.Text = "xx A" Then
            Text_Box_3D_max_wert.Text = Label_3D_max_wert.Text
            Text_Box_3D_min_wert.Text = Label_3D_min_wert.Text
        End If

    End Sub
    ''' <summary>
    ''' Returns to the automatic scale and leaves the typed values in the hidden boxes.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Skalierung_Strom_3D = False
        Label_3D_max_wert.Visible = True
        Label_3D_min_wert.Visible = True
        Text_Box_3D_max_wert.Visible = False
        Text_Box_3D_min_wert.Visible = False
    End Sub
    ''' <summary>
    ''' Writes the sweep frequencies to a text file, one per line. All three inputs must pass
    ''' IsNumeric before the dialog opens; the strings are then converted to numbers by implicit
    ''' late-bound conversion.
    ''' </summary>
    Private Sub Button_3D_exportFrequenzpunkte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_3D_exportFrequenzpunkte.Click
        Dim startfrequenz As Double
        Dim stopfrequenz As Double
        Dim punkteanzahl As Integer
        Dim frequenz_verteilung_art As String
        Dim frequenzen As Decimal()


        If Not (IsNumeric(TextBox_3D_fstart.Text)) Then
            MessageBox.Show("Start frequncy is not valid !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not (IsNumeric(TextBox_3D_fstop.Text)) Then

            MessageBox.Show("Stop frequncy is not valid !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not (IsNumeric(TextBox_3D_step_Punkte_Anzahl.Text)) Then

            MessageBox.Show("point number is not valid !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub

        End If

        Container_3D_SaveFileDialog.FileName = "Export"
        Container_3D_SaveFileDialog.Filter = "Frequenz Punkte (*.txt)|*.txt"
        If Container_3D_SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            startfrequenz = TextBox_3D_fstart.Text

            stopfrequenz = TextBox_3D_fstop.Text

            ' The generator receives the entered count minus one; an entry of 11 passes 10.
            punkteanzahl = TextBox_3D_step_Punkte_Anzahl.Text - 1

            frequenz_verteilung_art = ComboBox_3D_f_step_Verteilung.Text
            frequenzen = erzeuge_Frequenz_Array_3D_Simualtion(startfrequenz, stopfrequenz, punkteanzahl, frequenz_verteilung_art)
            ' FileMode.Create replaces an existing file; FileShare.Read lets other readers open
            ' the file while it is written.
            Dim fs_stepper_file As New System.IO.FileStream(Container_3D_SaveFileDialog.FileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            Dim my_StreamWriter_stepper_file As New System.IO.StreamWriter(fs_stepper_file)

            For i As Integer = 0 To UBound(frequenzen)
                ' Each value is multiplied by 1,000,000 before writing; for example 2.5 becomes
                ' "2500000".
                my_StreamWriter_stepper_file.Write((CDbl(frequenzen(i)) * 1000000).ToString & vbCrLf)
            Next
            my_StreamWriter_stepper_file.Close()
            fs_stepper_file.Close()
            my_StreamWriter_stepper_file.Dispose()
            fs_stepper_file.Dispose()

        End If

    End Sub
    ''' <summary>
    ''' Imports a tab-separated frequency/re/im file as a child node of the selected node. Each row
    ''' becomes "f mag phase" parts appended to one space-separated string, which is stored in the
    ''' new node's Tag.
    ''' </summary>
    Private Sub EMCOSreimdatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EMCOSreimdatToolStripMenuItem.Click
        Dim data As String()
        Dim data_haupt As String
        Dim Frequenzfaktor As Double
        Dim frequenz As String
        Dim re As String
        Dim im As String

        If TreeView_3D.SelectedNode Is Nothing Then
            MessageBox.Show("no node selected !", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Container_3D_OpenFileDialog.FileName = ""
        Container_3D_OpenFileDialog.Filter = "EMCOS [re,im]|*.dat;"
        If Container_3D_OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' CompareMethod.Text makes the extension check ignore case, so ".DAT" is accepted.
            If InStr(Container_3D_OpenFileDialog.FileName, ".dat", CompareMethod.Text) > 0 Then

                data = Nothing
                data = System.IO.File.ReadAllLines(Container_3D_OpenFileDialog.FileName)
                If data IsNot Nothing Then


                    Dim newNode1 As TreeNode

                    data_haupt = ""
                    Frequenzfaktor = 1
                    data_haupt = ""
                    For i As Integer = 0 To UBound(data)

                        ' The first line of 5 characters or fewer ends the import, so a blank or
                        ' short line in mid-file drops every row after it.
                        If data(i).Length <= 5 Then
                            Exit For
                        End If
                        ' Decimal commas become dots, and vertical tabs and carriage returns are
                        ' removed before the tab split.
                        data(i) = Replace(data(i), ",", ".")
                        data(i) = Replace(data(i), Chr(11), "")
                        data(i) = Replace(data(i), Chr(13), "")
                        data(i) = data(i).Trim

                        ' Each row needs at least three tab-separated fields: frequency, real part
                        ' and imaginary part.
                        Dim arr_help As String() = Split(data(i), Chr(9))

                        frequenz = arr_help(0)
                        ' Only the exact text "0" is replaced, so a zero frequency becomes 1e-9;
                        ' "0.0" is kept as it is.
                        If frequenz = "0" Then
                            frequenz = "0.000000001"
                        End If
                        'Rectify the Frequency 
                        frequenz = (CDbl(frequenz) * Frequenzfaktor).ToString
                        re = arr_help(1)
                        im = arr_help(2)
                        ' The pair is passed as "<re>i<im>", for example "1.5i-2"; every "i" in
                        ' the converted result is then replaced by a space, splitting it into
                        ' separate fields.
                        data_haupt = data_haupt & frequenz & " " & Replace(re_im_nach_Mag_Lin_Phase_Complex(re & "i" & im), "i", " ") & " "
                    Next

                    data_haupt = data_haupt.Trim
                    newNode1 = New TreeNode
                    newNode1.Text = "EMCoS import"
                    ' The Name packs several fields joined by the same fixed separator token,
                    ' including the first entry of Linien_Farben_3D_Simulation as the line colour.
                    newNode1.Name = "CST import62suaMelluMpfad_der_Datei62suaMelluM" & Linien_Farben_3D_Simulation(0) & "62suaMelluM262suaMelluM0"
                    newNode1.BackColor = Color.White
                    newNode1.ForeColor = Color.Black
                    newNode1.Tag = data_haupt

                    ' The node is added under whichever node is selected, whatever its kind.
                    TreeView_3D.SelectedNode.Nodes.Add(newNode1)


                End If

            End If

        End If
    End Sub
    Private Sub Panel_3D_min_max_werte_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_3D_min_max_werte.MouseDown

        ' A left press stores the grab point in panel coordinates for dragging in MouseMove.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Pos = New Point(e.Location)
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' A right press opens the current-scale menu at the click point.
            Strom_ContextMenuStrip.Show(Panel_3D_min_max_werte, e.X, e.Y)
        End If

    End Sub
    Private Sub Panel_3D_min_max_werte_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_3D_min_max_werte.MouseLeave
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub Panel_3D_min_max_werte_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_3D_min_max_werte.MouseMove
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Hand
        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            ' While the left button is held, the panel moves by the offset between the mouse and
            ' the stored grab point. Both points are relative to the panel, so after each move the
            ' mouse sits at the grab point again and Pos stays valid.
            Panel_3D_min_max_werte.Location = New Point(Panel_3D_min_max_werte.Location + (e.Location - Pos))

        End If

    End Sub
    Private Sub Panel_3D_Ergebnisse_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_3D_Ergebnisse.Resize

        ' Layout is suspended while the result windows are rearranged and both plots are redrawn,
        ' then resumed once.
        Panel_3D_Ergebnisse.SuspendLayout()
        Ergebnisse_Frequenz_Fenster_Anordnen(Color.White, False)
        zeichne_Strom_Daten_aus_3D()
        zeichne_Spannungs_Daten_aus_3D()
        Panel_3D_Ergebnisse.ResumeLayout()

    End Sub
    Private Sub Panel_Linien_Farbe_3D_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_Linien_Farbe_3D.MouseClick

        ColorDialog_Strom_3D.FullOpen = True
        If ColorDialog_Strom_3D.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The colour is kept as a Win32 colour number in the label text before the selected
            ' node's properties are updated. The two plots are redrawn even when the dialog is
            ' cancelled.
            Label_Farbe_der_Linie_3D.Text = ColorTranslator.ToWin32(ColorDialog_Strom_3D.Color)
            Suche_Selektierten_Knoten_und_die_Eigenschaften_3D_für_2D_Strom_Spannung(Me.TreeView_3D.SelectedNode, False)

            Panel_Linien_Farbe_3D.BackColor = ColorDialog_Strom_3D.Color
        End If
        zeichne_Strom_Daten_aus_3D()
        zeichne_Spannungs_Daten_aus_3D()
    End Sub
    Private Sub CbBox_Linien_Staerke_3D_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbBox_Linien_Staerke_3D.SelectedIndexChanged
        ' Line width is the selected index plus one, so the first entry gives width 1.
        Label_Staerke_der_Linie_3D.Text = CbBox_Linien_Staerke_3D.SelectedIndex + 1
        Suche_Selektierten_Knoten_und_die_Eigenschaften_3D_für_2D_Strom_Spannung(Me.TreeView_3D.SelectedNode, False)
        zeichne_Strom_Daten_aus_3D()
        zeichne_Spannungs_Daten_aus_3D()
    End Sub
    Private Sub CbBox_Linien_Art_3D_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbBox_Linien_Art_3D.SelectedIndexChanged
        ' The style is stored as the raw selected index, without the offset used for width.
        Label_Art_der_Linie_3D.Text = CbBox_Linien_Art_3D.SelectedIndex
        Suche_Selektierten_Knoten_und_die_Eigenschaften_3D_für_2D_Strom_Spannung(Me.TreeView_3D.SelectedNode, False)
        zeichne_Strom_Daten_aus_3D()
        zeichne_Spannungs_Daten_aus_3D()

    End Sub

    Private Sub TextBox_Mag_Min_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Mag_Min_3D.KeyPress
        ' Each key press goes to Eingabe_in_Text_Box_nur_Zahlen, the same helper used by the other
        ' axis boxes.
        Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Mag_Min_3D)

    End Sub
    Private Sub TextBox_Mag_Min_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Mag_Min_3D.KeyUp
        ' Only Enter with numeric text applies the value. The label text then picks the plot: "i"
        ' redraws current, "u" redraws voltage, and any other text redraws nothing.
        If IsNumeric(TextBox_Mag_Min_3D.Text) Then

            If (e.KeyCode = Keys.Enter) Then


                y_Achse_Start_Wert_Mag_3D_Simulation = TextBox_Mag_Min_3D.Text

                If Label_Was_soll_Dargestellt_werden.Text = "i" Then
                    zeichne_Strom_Daten_aus_3D()

                End If
                If Label_Was_soll_Dargestellt_werden.Text = "u" Then
                    zeichne_Spannungs_Daten_aus_3D()

                End If

            End If
        End If

    End Sub


    Private Sub TextBox_Mag_Max_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Mag_Max_3D.KeyPress
        Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Mag_Max_3D)

    End Sub
    Private Sub TextBox_Mag_Max_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Mag_Max_3D.KeyUp
        ' Same flow as the minimum box, storing the upper magnitude limit.
        If IsNumeric(TextBox_Mag_Max_3D.Text) Then
            If (e.KeyCode = Keys.Enter) Then

                y_Achse_Ende_Wert_Mag_3D_Simulation = TextBox_Mag_Max_3D.Text

                If Label_Was_soll_Dargestellt_werden.Text = "i" Then
                    zeichne_Strom_Daten_aus_3D()

                End If
                If Label_Was_soll_Dargestellt_werden.Text = "u" Then
                    zeichne_Spannungs_Daten_aus_3D()

                End If

            End If
        End If

    End Sub

    Private Sub TextBox_Phase_Max_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Phase_Max_3D.KeyPress
        Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Phase_Max_3D)

    End Sub

    Private Sub TextBox_Phase_Max_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Phase_Max_3D.KeyUp
        ' Same flow, storing the upper phase limit.
        If IsNumeric(TextBox_Phase_Max_3D.Text) Then
            If (e.KeyCode = Keys.Enter) Then

                y_Achse_Ende_Wert_Phase_3D_Simulation = TextBox_Phase_Max_3D.Text

                If Label_Was_soll_Dargestellt_werden.Text = "i" Then
                    zeichne_Strom_Daten_aus_3D()

                End If
                If Label_Was_soll_Dargestellt_werden.Text = "u" Then
                    zeichne_Spannungs_Daten_aus_3D()

                End If

            End If
        End If

    End Sub

    Private Sub TextBox_Phase_Min_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Phase_Min_3D.KeyPress
        ' Key presses for the lower phase limit use the same input helper.
        Eingabe_in_Text_Box_nur_Zahlen(sender, e, TextBox_Phase_Min_3D)

    End Sub

End Class
