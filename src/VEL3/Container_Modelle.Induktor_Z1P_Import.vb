' Form code that builds a SPICE subcircuit and a matching schematic symbol for an IGBT from
' datasheet values typed into text boxes, and imports Z1P frequency/impedance files into the model
' tree. For an import, the toolbar handler reads each chosen file into lines and passes them on.
' ermitlle_Daten_format_Inductor_z1p finds the single '#' control line, the first data line, the
' frequency unit and the number format. erstelle_Knoten_for_Induktor_Impedace_aus_Z1P_Daten uses
' those ByRef results to turn each data line into real, imaginary, linear magnitude, dB magnitude
' and phase arrays, stored on a new node under the second top-level tree node. The format scan
' must therefore run before the node builder, whose loop starts at the data line that the scan
' found. The IGBT generator uses TextBox_IGBT_Results as a buffer: it fills the box with the
' netlist, saves it, clears it, refills it with the symbol and saves it again under a .asy path.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works out element values from the text boxes, writes the subcircuit text into
    ''' TextBox_IGBT_Results and saves it to path_for_Lib. It then reuses the same box for the
    ''' symbol text. The .cir save must happen before the Clear below, or the netlist is lost. CDbl
    ''' throws on any box that holds no number, so a bad entry stops the method before any output is
    ''' written.
    ''' </summary>
    Public Sub IGBT_Single_Model(ByVal path_for_Lib As String, IGBT_Datei_Name As String)

        Dim Coxd As Double = CDbl(TextBox_IGBT_Cres.Text)
        ' Cgd is input capacitance minus reverse transfer capacitance, e.g. Cies 2e-9 and Cres
        ' 0.1e-9 give Cgd = 1.9e-9.
        Dim Cgd As Double = CDbl(TextBox_IGBT_Cies.Text) - CDbl(TextBox_IGBT_Cres.Text)
        Dim Cgs As Double = CDbl(TextBox_IGBT_Coes.Text)
        Dim Cgspr As Double = CDbl(TextBox_IGBT_Cres.Text)
        ' The gate resistor is turn-off delay over twice Cgd, e.g. td_off 190e-9 with Cgd 1.9e-9
        ' gives Rg = 190e-9 / 3.8e-9 = 50.
        Dim Rg As Double = CDbl(TextBox_IGBT_td_off.Text) / (2 * Cgd)
        ' Ropt is the on-state voltage divided by its test current, then by 3, e.g. 1.5 V at 50 A
        ' gives 0.03 / 3 = 0.01. RC below uses Ropt and RE uses a tenth of it (0.001 in this
        ' example).
        Dim Ropt As Double = CDbl(TextBox_IGBT_U_ce_on.Text) / CDbl(TextBox_IGBT_U_ce_on_Ic.Text) / 3

        TextBox_IGBT_Results.Clear()
        ' Date.Today is turned into text with the current culture's date format, so the header
        ' line depends on the machine's settings.
        TextBox_IGBT_Results.AppendText("* create : " & Date.Today & vbCrLf)
        TextBox_IGBT_Results.AppendText("*import from VEL 2.0 version 01.08.21" & vbCrLf)
        TextBox_IGBT_Results.AppendText("*update : 01.08.21" & vbCrLf)
        TextBox_IGBT_Results.AppendText(vbCrLf)
        TextBox_IGBT_Results.AppendText(vbCrLf)
        TextBox_IGBT_Results.AppendText(vbCrLf)
        TextBox_IGBT_Results.AppendText("* Pin order : C G E" & vbCrLf)
        ' The outer pins 101, 102 and 103 are C, G and E in that order. The symbol's SpiceOrder 1
        ' to 3 below follows the same order. Each pin reaches the inner nodes 71, 72 and 73
        ' through the elements chosen next.
        TextBox_IGBT_Results.AppendText(".SUBCKT " & IGBT_Datei_Name & " 101 102 103" & vbCrLf)
        TextBox_IGBT_Results.AppendText(vbCrLf)
        TextBox_IGBT_Results.AppendText(vbCrLf)
        ' CheckBox9 picks bond-wire inductors, whose values come straight from the bond-wire text
        ' boxes, over fixed 1e-6 ohm series resistors. CheckBox13 decides whether those inductors
        ' also get Rser=0.
        If CheckBox9.Checked = True Then
            If CheckBox13.Checked = False Then

                TextBox_IGBT_Results.AppendText("L100 71 101 " & TextBox_IGBT_bond_wire_C.Text & vbCrLf) 'C100
                TextBox_IGBT_Results.AppendText("L101 72 102 " & TextBox_IGBT_bond_wire_G.Text & vbCrLf) 'G101
                TextBox_IGBT_Results.AppendText("L102 73 103 " & TextBox_IGBT_bond_wire_E.Text & vbCrLf) 'E102
            Else
                TextBox_IGBT_Results.AppendText("L100 71 101 " & TextBox_IGBT_bond_wire_C.Text & " Rser=0" & vbCrLf) 'C100
                TextBox_IGBT_Results.AppendText("L101 72 102 " & TextBox_IGBT_bond_wire_G.Text & " Rser=0" & vbCrLf) 'G101
                TextBox_IGBT_Results.AppendText("L102 73 103 " & TextBox_IGBT_bond_wire_E.Text & " Rser=0" & vbCrLf) 'E102
                'Rser=0 kann gesetzt werden oder weglassen , wenn man in DC analyse LU zerstörungsfrei starten will , z.B. bei LU-iteration
            End If
        Else
            TextBox_IGBT_Results.AppendText("R100 71 101 1e-6" & vbCrLf) 'C100
            TextBox_IGBT_Results.AppendText("R101 72 102 1e-6" & vbCrLf) 'G101
            TextBox_IGBT_Results.AppendText("R102 73 103 1e-6" & vbCrLf) 'E102
        End If
        TextBox_IGBT_Results.AppendText(vbCrLf)
        TextBox_IGBT_Results.AppendText(vbCrLf)
        TextBox_IGBT_Results.AppendText("Q1 83 81 85 QOUT" & vbCrLf)
        TextBox_IGBT_Results.AppendText("M1 81 82 83 83 MFIN L=1U W=1U" & vbCrLf)
        TextBox_IGBT_Results.AppendText("DSD 83 81 DO" & vbCrLf)
        TextBox_IGBT_Results.AppendText("DBE 85 81 DE" & vbCrLf)
        TextBox_IGBT_Results.AppendText("RC 85 71 " & Ropt.ToString & vbCrLf)
        TextBox_IGBT_Results.AppendText("RE 83 73 " & (Ropt / 10).ToString & vbCrLf)
        TextBox_IGBT_Results.AppendText("RG 72 82 " & Rg.ToString & vbCrLf)
        TextBox_IGBT_Results.AppendText("CGE 82 83 " & Cgd.ToString & vbCrLf)
        TextBox_IGBT_Results.AppendText("CGC 82 71 1e-12" & vbCrLf)
        TextBox_IGBT_Results.AppendText("EGD 91 0 82 81 1" & vbCrLf)
        TextBox_IGBT_Results.AppendText("VFB 93 0 0" & vbCrLf)
        TextBox_IGBT_Results.AppendText("FFB 82 81 VFB 1" & vbCrLf)
        TextBox_IGBT_Results.AppendText("CGD 92 93 " & (Cgd * 0.995).ToString & vbCrLf)
        TextBox_IGBT_Results.AppendText("R1 92 0 1" & vbCrLf)
        TextBox_IGBT_Results.AppendText("D1 91 92 DLIM" & vbCrLf)
        TextBox_IGBT_Results.AppendText("DHV 94 93 DR" & vbCrLf)
        TextBox_IGBT_Results.AppendText("R2 91 94 1" & vbCrLf)
        TextBox_IGBT_Results.AppendText("D2 94 0 DLIM" & vbCrLf)
        TextBox_IGBT_Results.AppendText("DLV 94 95 DR 13" & vbCrLf)
        TextBox_IGBT_Results.AppendText("RLV 95 0 1" & vbCrLf)
        ' POLY(1) gives a source whose value is Vtc + 1 * V(83,81), so the Vtc text box sets the
        ' offset of the control voltage that feeds the switch MLV.
        TextBox_IGBT_Results.AppendText("ESD 96 93 POLY(1) " & "83 81 " & TextBox_IGBT_Vtc.Text & " 1" & vbCrLf)
        TextBox_IGBT_Results.AppendText("MLV 95 96 93 93 SW" & vbCrLf)
        TextBox_IGBT_Results.AppendText(vbCrLf)
        TextBox_IGBT_Results.AppendText(".MODEL SW NMOS (LEVEL=3 VTO=0 KP=5)" & vbCrLf)
        TextBox_IGBT_Results.AppendText(".MODEL QOUT PNP (IS=377F NF=1.2 BF=5.1 CJE=3.48e-9 TF=24.3e-9 XTB=1.3)" & vbCrLf)
        TextBox_IGBT_Results.AppendText(".MODEL MFIN NMOS (LEVEL=3 VMAX=400K THETA=36.1M ETA=2M VTO=5.2 KP=2.12)" & vbCrLf)
        TextBox_IGBT_Results.AppendText(".MODEL DR D (IS=37.7F CJO=100e-12 VJ=1 M=.82)" & vbCrLf)
        ' The breakdown voltages of the DO and DE diodes are copied as raw text from their boxes,
        ' so whatever is typed there ends up in the model line unchanged.
        TextBox_IGBT_Results.AppendText(".MODEL DO D (IS=37.7F BV=" & TextBox_IGBT_U_BR_ces.Text & " CJO=2.07e-9 VJ=1 M=.7)" & vbCrLf)
        TextBox_IGBT_Results.AppendText(".MODEL DE D (IS=37.7F BV=" & TextBox_IGBT_U_BR_ecs.Text & " N=2)" & vbCrLf)
        TextBox_IGBT_Results.AppendText(".MODEL DLIM D (IS=100e-9)" & vbCrLf)
        TextBox_IGBT_Results.AppendText(".ENDS" & vbCrLf)
        ' First save: the netlist goes to path_for_Lib as given by the caller. Only after this may
        ' the box be cleared.
        speicher_TxTBox_in_Datei(path_for_Lib, TextBox_IGBT_Results)

        TextBox_IGBT_Results.Clear()


        TextBox_IGBT_Results.AppendText("Version 4" & vbCrLf)
        TextBox_IGBT_Results.AppendText("SymbolType CELL" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 16 80 32 88" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 48 96 28 92" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 48 96 32 84" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 28 92 32 84" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 16 48 40 56" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 16 8 16 24" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 16 40 16 56" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 16 72 16 88" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 0 80 8 80" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 8 16 8 80" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 48 0 32 8" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 16 16 36 12" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 16 16 32 4" & vbCrLf)
        TextBox_IGBT_Results.AppendText("LINE Normal 36 12 32 4" & vbCrLf)
        ' The symbol shows IGBT_Datei_Name and points to a model file named IGBT_Datei_Name &
        ' ".cir". That name comes from the argument, not from path_for_Lib.
        TextBox_IGBT_Results.AppendText("TEXT 64 64 Left 2 " & IGBT_Datei_Name & vbCrLf)
        TextBox_IGBT_Results.AppendText("WINDOW 0 64 32 Left 2" & vbCrLf)
        TextBox_IGBT_Results.AppendText("SYMATTR Value " & IGBT_Datei_Name & vbCrLf)
        TextBox_IGBT_Results.AppendText("SYMATTR Prefix X" & vbCrLf)
        TextBox_IGBT_Results.AppendText("SYMATTR SpiceModel " & IGBT_Datei_Name & vbCrLf)
        TextBox_IGBT_Results.AppendText("SYMATTR ModelFile " & IGBT_Datei_Name & ".cir" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PIN 48 0 NONE 8" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PINATTR PinName C" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PINATTR SpiceOrder 1" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PIN 0 80 NONE 8" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PINATTR PinName G" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PINATTR SpiceOrder 2" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PIN 48 96 NONE 8" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PINATTR PinName E" & vbCrLf)
        TextBox_IGBT_Results.AppendText("PINATTR SpiceOrder 3" & vbCrLf)


        ' Replace swaps every ".cir" in the path for ".asy". If the path has no ".cir", the second
        ' save gets the same path as the first.
        path_for_Lib = Replace(path_for_Lib, ".cir", ".asy")
        speicher_TxTBox_in_Datei(path_for_Lib, TextBox_IGBT_Results)

    End Sub


    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click

    End Sub

    ''' <summary>
    ''' This handler acts only when the first tab (Z1P data) is selected; for the second tab it does
    ''' nothing. Multiselect lets several files be imported in one pass, and each one is handled in
    ''' turn.
    ''' </summary>
    Private Sub induktor_ToolStripButton_open_z1p_File_Induktivitaet_Click(sender As Object, e As EventArgs) Handles induktor_ToolStripButton_open_z1p_File_Induktivitaet.Click

        If (TabControl_Induktivitaet_Kurven.SelectedIndex = 0) Then 'Z1P datei
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Multiselect = True
            OpenFileDialog1.Filter = "z1p Data|*.z1p|z1p files (*.z1p)|*.z1p"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.RestoreDirectory = True

            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' A dialog that returns OK with no file name stops here before any file is read.
                If OpenFileDialog1.FileName Is Nothing Then Return
                Dim selectedFile As String = OpenFileDialog1.FileName
                If selectedFile <> "" Then
                    Dim inhalt_datei() As String
                    'Liest in Datei ein (schneller)

                    For File = 0 To OpenFileDialog1.FileNames.Length - 1
                        ' auslesen komplette Datei
                        Try
                            ' Each file is read whole into lines. A read failure shows a message
                            ' and leaves the sub, so the files after it are skipped, while the
                            ' files already passed on stay imported.
                            inhalt_datei = System.IO.File.ReadAllLines(OpenFileDialog1.FileNames(File))
                        Catch ex As Exception
                            MessageBox.Show("Datei konnte nicht geöffnet werden", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                        ' The file name without folder or extension is passed on as the data name
                        ' for that file.
                        Dim datei_name As String = System.IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileNames(File))

                        Dim File_name_und_Erstes_Polynom_freigeben As String = "no"
                        Lese_Daten_Z1P_in_den_Tree(inhalt_datei, datei_name, File_name_und_Erstes_Polynom_freigeben)
                    Next

                End If
            End If
        ElseIf (TabControl_Induktivitaet_Kurven.SelectedIndex = 1) Then 'RM Cm Lm 
        End If

    End Sub

    ''' <summary>
    ''' Sorts the file's lines into comment lines (starting with ! or *), '#' control lines and
    ''' non-empty data lines. It records the index of the first data line and collects the data
    ''' lines with an odd token count. It then reads the frequency unit and number format from the
    ''' one control line. On error it sets Fehler_beim_Parsen and returns early, leaving the unit
    ''' and format arguments as the caller passed them.
    ''' </summary>
    Public Sub ermitlle_Daten_format_Inductor_z1p(file_inhalt() As String, ByRef Daten_kommen_ab_Zeile As Integer, ByRef Daten_Frequenz_Einheit As String, ByRef Daten_Magnitude_Format As String, ByRef tmp_Z_Parameter_Zeile() As String, ByRef Fehler_beim_Parsen As String)
        'Die Daten kommmen in Z-Parametern __Daten__( Z( x , y))
        'wenn die file anders geschrieben wurde --> muss angepasst werden auf die Standard Schreibweise
        Dim Kommentar_Zeile_Start As Integer = 0 ' Kommentarzeilen zählen
        Dim Steuer_Zeile_Start As Integer = 0 'Steuerzeile zählen
        Dim Steuer_Zeile_Line As String = "" 'Steuerzeile auslesen
        Dim aktuelle_Analyse_Freq As String
        Dim ii As Integer

        ' Daten_kommen_ab_Zeile stays -1 if no data line is found, and the caller has to test for
        ' that before using it as a start index.
        Daten_kommen_ab_Zeile = -1 'negative Zahl --> noch nicht gefunden
        ' The array starts with one empty slot. Each kept line fills the last slot and then grows
        ' the array by one, so one empty slot is always left over at the end.
        ReDim tmp_Z_Parameter_Zeile(0)
        Dim vbTAB_vbSPACE() As String = {" ", vbTab}
        ' Kommentarzeilen, Steuerzeile und Dateninhalt suchen 
        Dim tmp_Controllline_args

        For ii = 0 To (UBound(file_inhalt))
            ' InStr is 1-based, so a result of 1 means the line starts with that character. Empty
            ' lines give 0 in every test and are passed over by the Length check.
            If (InStr(file_inhalt(ii), "!") = 1 Or InStr(file_inhalt(ii), "*") = 1) Then 'wenn Kommentar
                Kommentar_Zeile_Start = Kommentar_Zeile_Start + 1

            ElseIf InStr(file_inhalt(ii), "#") = 1 Then 'Steuerzeile gefunden
                Steuer_Zeile_Start = Steuer_Zeile_Start + 1
                Steuer_Zeile_Line = file_inhalt(ii)

            ElseIf (file_inhalt(ii).Length <> 0) Then
                If Daten_kommen_ab_Zeile = -1 Then
                    Daten_kommen_ab_Zeile = ii 'Datenanfang gefunden
                End If
                tmp_Controllline_args = file_inhalt(ii).Split(vbTAB_vbSPACE, StringSplitOptions.RemoveEmptyEntries)
                ' A line is kept when its token count is odd, e.g. "100 0.5 -0.2" splits into 3
                ' tokens and is kept, while "100 0.5" is not. Lines that are not kept can still
                ' set the data start.
                If (UBound(tmp_Controllline_args) + 1) Mod 2 = 1 Then 'ungerade Anzahl: Frequenz + Paare aus realem & imaginärem Teil
                    tmp_Z_Parameter_Zeile(UBound(tmp_Z_Parameter_Zeile)) = file_inhalt(ii)
                    ReDim Preserve tmp_Z_Parameter_Zeile(UBound(tmp_Z_Parameter_Zeile) + 1)

                End If

            End If
        Next
        'den letzten (zuviel) abarbeiten
        ReDim Preserve tmp_Z_Parameter_Zeile((UBound(tmp_Z_Parameter_Zeile) - 1))

        ' Exactly one control line is accepted. Zero or several set the error text and return
        ' before the unit and format are read.
        If (Steuer_Zeile_Start >= 2 Or Steuer_Zeile_Start = 0) Then ' mehrere oder keine Steuerzeile gefunden
            Steuer_Zeile_Line = "Error in Anzahl der Steuerzeilen: " & Steuer_Zeile_Start
            Fehler_beim_Parsen = "error, to many control lines.."
            Exit Sub
        End If
        ' parsen 

        tmp_Controllline_args = Steuer_Zeile_Line.Split(vbTAB_vbSPACE, StringSplitOptions.RemoveEmptyEntries)

        ' The control line must split into exactly six tokens. For example "# MHz Z RI R 50" gives
        ' index 1 = "MHz" as the frequency unit and index 3 = "RI" as the number format.
        If UBound(tmp_Controllline_args) <> 5 Then 'Argumente der Steuerzeile falsch
            Steuer_Zeile_Line = "Error Anzahl der Argumente in Steuerzeile"
            Fehler_beim_Parsen = "error, to many arguments in control line.."
            Exit Sub
        End If

        Daten_Frequenz_Einheit = tmp_Controllline_args(1)
        Daten_Magnitude_Format = tmp_Controllline_args(3)   ' RI MA DB 


    End Sub

    ''' <summary>
    ''' Builds a tree node from the lines, using the data start, unit and format found by
    ''' ermitlle_Daten_format_Inductor_z1p. It adds the node under the second top-level node before
    ''' checking the format, clears selection colours and messages, then parses each line from the
    ''' data start. The node is given the frequency, real, imaginary, magnitude and phase arrays,
    ''' the real and imaginary min/max, and a child node that mirrors these values.
    ''' </summary>
    Public Sub erstelle_Knoten_for_Induktor_Impedace_aus_Z1P_Daten(Knoten_Name_Inductor_aus_Z1P As String, file_inhalt() As String, ByRef Daten_kommen_ab_Zeile As Integer, ByRef Daten_Frequenz_Einheit As String, ByRef Daten_Magnitude_Format As String, ByRef tmp_Z_Parameter_Zeile() As String, ByRef Fehler_beim_Parsen As String)

        TreeView_Modelle_parameter.Focus()
        SplitContainer2.Focus()


        ' A single pass over the existing children appends "_1" for each child whose text matches
        ' the name as it stands at that moment. For example, "L" with an existing "L" becomes
        ' "L_1".
        For Each Knoten As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(1).Nodes
            If (Knoten.Text = Knoten_Name_Inductor_aus_Z1P) Then 'Wenn Datei_Name schon vorhanden
                Knoten_Name_Inductor_aus_Z1P = Knoten_Name_Inductor_aus_Z1P & "_1"
            End If
        Next

        Dim My_Inductor_node As New My_Modelle_Node
        My_Inductor_node.Text = Knoten_Name_Inductor_aus_Z1P
        My_Inductor_node.Name = Knoten_Name_Inductor_aus_Z1P
        My_Inductor_node.Tag = "Hauptknoten_Impedance_aus_Z1P"
        My_Inductor_node.Modelle_Daten_Typ = "Inductor" ' Model ist Leitung oder Induktor oder Netzwerk

        TreeView_Modelle_parameter.Nodes(1).Nodes.Add(My_Inductor_node)
        'wenn schon eines ausgewählt ist, vorher löschen
        Dim node_for_selection_del As My_Modelle_Node = Nothing
        ' The loop variable is typed My_Modelle_Node, so every top-level node has to be of that
        ' type for the cast to succeed.
        For Each node_for_selection_del In TreeView_Modelle_parameter.Nodes()
            TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(node_for_selection_del)
        Next

        For Each node_for_selection_del In TreeView_Modelle_parameter.Nodes()
            node_for_selection_del.BackColor = Color.White
            node_for_selection_del.ForeColor = Color.Black
        Next

        ' The message list is cleared so that only the messages of this import are shown.
        Nachrichten_ListView_Modelle.Items.Clear()


        Dim ii As Integer

        Dim tmp_Controllline_args() As String

        Dim vbTAB_vbSPACE() As String = {",", " ", vbTab}
        ' A unit without "HZ" in it keeps the default 1e6, so its numbers are treated as Hz.
        Dim multiplyer_freq As Double = 1 * 1000 * 1000
        Dim Kern_Radius_outer As Double = -1
        Dim Kern_Radius_inner As Double = -1
        Dim Kern_Length_innen As Double = -1
        Dim Kern_Wire_Anzahl As Integer = 1

        ' The checks run from general to specific, because "KHZ", "MHZ" and "GHZ" all contain
        ' "HZ". For "kHz" the first check sets 1e6, the second overrides it with 1000, and the
        ' last two do not match.
        If (InStr(Daten_Frequenz_Einheit.ToUpper(), "HZ") <> 0) Then
            multiplyer_freq = 1 * 1000 * 1000 'hz -> Mhz multiplyer
        End If
        If (InStr(Daten_Frequenz_Einheit.ToUpper(), "KHZ") <> 0) Then
            multiplyer_freq = 1 * 1000 'khz -> Mhz multiplyer
        End If
        If (InStr(Daten_Frequenz_Einheit.ToUpper(), "MHZ") <> 0) Then
            multiplyer_freq = 1
        End If
        If (InStr(Daten_Frequenz_Einheit.ToUpper(), "GHZ") <> 0) Then
            multiplyer_freq = 0.001
        End If


        ' Format: RI Real-Imaginary_part, MA lin_Mag_Phase, DB dB_Mag_Phase
        Daten_Magnitude_Format = Daten_Magnitude_Format.ToUpper
        ' Only RI, MA and DB are accepted after the format is upper-cased. Any other format sets
        ' the error text and returns, which leaves the node just added in the tree without data.
        Dim wert_ist_ok As Boolean = False
        Select Case Daten_Magnitude_Format
            Case "RI"
                wert_ist_ok = True
            Case "MA"
                wert_ist_ok = True
            Case "DB"
                wert_ist_ok = True
        End Select
        If wert_ist_ok = False Then
            Fehler_beim_Parsen = "error, no valid format for magnitude !,  for example, use RI for real-imaginary in control line !"
            Exit Sub
        End If

        ' The core values stay at -1, -1, -1 and 1. Nothing in this import sets them.
        My_Inductor_node.Modell_Kern_Radius_aussen = Kern_Radius_outer
        My_Inductor_node.Modell_Kern_Radius_innen = Kern_Radius_inner
        My_Inductor_node.Modell_Kern_Laenge = Kern_Length_innen
        My_Inductor_node.Modell_Kern_Wire_Anzahl = Kern_Wire_Anzahl


        ' in Arrays einlesen
        Dim Daten_frequency(UBound(file_inhalt)) As Double
        ' The arrays have one slot per file line and are indexed by line number. The slots before
        ' the first data line stay 0 and are left out when the node takes the arrays.
        Dim Daten_Spalte_1(UBound(file_inhalt)) As Double
        Dim Daten_Spalte_2(UBound(file_inhalt)) As Double
        Dim Daten_Complex__RE(UBound(file_inhalt)) As Double
        Dim Daten_Complex__IM(UBound(file_inhalt)) As Double
        Dim Daten_Complex__MAG_LIN(UBound(file_inhalt)) As Double
        Dim Daten_Complex__MAG_DB(UBound(file_inhalt)) As Double
        Dim Daten_Complex__PHASE(UBound(file_inhalt)) As Double

        Dim IGBT_Pin_Out_data As Object = Nothing
        ' The min/max trackers start at ±1e15 and are updated only from lines that parse.
        Dim Daten_Complex__min As Decimal = 1000000000000000D
        Dim Daten_Complex__max As Decimal = -1000000000000000D
        Dim Daten_Complex__min_IM As Decimal = 1000000000000000D
        Dim Daten_Complex__max_IM As Decimal = -1000000000000000D

        Dim Test_if_MAG_wert_ist_schon_gesetzt As Boolean = False
        Dim Test_if_MAG_angle_wert_ist_schon_gesetzt As Boolean = False
        For ii = Daten_kommen_ab_Zeile To (UBound(file_inhalt))
            ' Commas count as separators here, unlike in the format scan, which splits only on
            ' space and tab. For example "1,5 2 3" gives four tokens. Only the first three tokens
            ' are used, and any further columns are ignored.
            IGBT_Pin_Out_data = file_inhalt(ii).Split(vbTAB_vbSPACE, StringSplitOptions.RemoveEmptyEntries)
            Try
                ' A line with fewer than three tokens, or with a token that is not a number,
                ' reports the file and line in the message list and stops the import of this file.
                ' The node then keeps no data arrays.
                Daten_frequency(ii) = CDbl(IGBT_Pin_Out_data(0))
                Daten_Spalte_1(ii) = CDbl(IGBT_Pin_Out_data(1))
                Daten_Spalte_2(ii) = CDbl(IGBT_Pin_Out_data(2))
            Catch ex As Exception
                Nachricht_short_text_Modelle = "error, file : " & Knoten_Name_Inductor_aus_Z1P & "line : " & ii
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                Nachricht_symbol_Modelle = 5
                Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

                Exit Sub
            End Try
            'Format prüfen und in Real-Imaginary-part, Mag-lin, Mag-dB und Phase umrechnen
            Daten_Magnitude_Format = Daten_Magnitude_Format.ToUpper
            ' The frequency is scaled to MHz after parsing, e.g. 2 with "KHZ" becomes 0.002.
            Daten_frequency(ii) /= multiplyer_freq

            ' Each format fills all five arrays. The columns the file gives directly are copied,
            ' and the rest are worked out by the conversion helpers. Each helper gets the two
            ' values as one string joined by "i", e.g. 3 and -4 become "3i-4".
            Select Case Daten_Magnitude_Format
                Case "RI"
                    Daten_Complex__RE(ii) = Daten_Spalte_1(ii)
                    Daten_Complex__IM(ii) = Daten_Spalte_2(ii)
                    Daten_Complex__MAG_LIN(ii) = re_im_nach_Mag_Lin_Complex(CStr(Daten_Spalte_1(ii)) & "i" & CStr(Daten_Spalte_2(ii)))
                    Daten_Complex__MAG_DB(ii) = re_im_nach_Mag_DB_Complex(CStr(Daten_Spalte_1(ii)) & "i" & CStr(Daten_Spalte_2(ii)))
                    Daten_Complex__PHASE(ii) = re_im_nach_Phase_Complex(CStr(Daten_Spalte_1(ii)) & "i" & CStr(Daten_Spalte_2(ii)))
                Case "MA"
                    ' In MA the first column is the linear magnitude and the second is the phase.
                    ' They are turned into real and imaginary parts first, and the dB magnitude is
                    ' then worked out from those parts.
                    Daten_Complex__RE(ii) = Mag_lin_Phase_in_re_complex(CStr(Daten_Spalte_1(ii)) & "i" & CStr(Daten_Spalte_2(ii)))
                    Daten_Complex__IM(ii) = Mag_lin_Phase_in_im_complex(CStr(Daten_Spalte_1(ii)) & "i" & CStr(Daten_Spalte_2(ii)))
                    Daten_Complex__MAG_LIN(ii) = Daten_Spalte_1(ii)
                    Daten_Complex__MAG_DB(ii) = re_im_nach_Mag_DB_Complex(CStr(Daten_Complex__RE(ii)) & "i" & CStr(Daten_Complex__IM(ii)))
                    Daten_Complex__PHASE(ii) = Daten_Spalte_2(ii)
                Case "DB"
                    Daten_Complex__RE(ii) = Mag_dB_Phase_in_re_complex(CStr(Daten_Spalte_1(ii)) & "i" & CStr(Daten_Spalte_2(ii)))
                    Daten_Complex__IM(ii) = Mag_dB_Phase_in_im_complex(CStr(Daten_Spalte_1(ii)) & "i" & CStr(Daten_Spalte_2(ii)))
                    Daten_Complex__MAG_LIN(ii) = re_im_nach_Mag_Lin_Complex(CStr(Daten_Complex__RE(ii)) & "i" & CStr(Daten_Complex__IM(ii)))
                    Daten_Complex__MAG_DB(ii) = Daten_Spalte_1(ii)
                    Daten_Complex__PHASE(ii) = Daten_Spalte_2(ii)
            End Select

            'min und max Daten ermitteln
            If (Daten_Complex__RE(ii) < Daten_Complex__min) Then Daten_Complex__min = Daten_Complex__RE(ii)
            If (Daten_Complex__RE(ii) > Daten_Complex__max) Then Daten_Complex__max = Daten_Complex__RE(ii)
            If (Daten_Complex__IM(ii) < Daten_Complex__min_IM) Then Daten_Complex__min_IM = Daten_Complex__IM(ii)
            If (Daten_Complex__IM(ii) > Daten_Complex__max_IM) Then Daten_Complex__max_IM = Daten_Complex__IM(ii)


        Next

        My_Inductor_node.x_data_Node = Daten_frequency.Skip(Daten_kommen_ab_Zeile).ToArray()
        My_Inductor_node.y_data_Node_RE = Daten_Complex__RE.Skip(Daten_kommen_ab_Zeile).ToArray()
        My_Inductor_node.y_data_Node_IM = Daten_Complex__IM.Skip(Daten_kommen_ab_Zeile).ToArray()
        My_Inductor_node.y_data_Node_MAG_Lin = Daten_Complex__MAG_LIN.Skip(Daten_kommen_ab_Zeile).ToArray()
        My_Inductor_node.y_data_Node_MAG_LOG = Daten_Complex__MAG_DB.Skip(Daten_kommen_ab_Zeile).ToArray()
        My_Inductor_node.y_data_Node_Phase = Daten_Complex__PHASE.Skip(Daten_kommen_ab_Zeile).ToArray()

        My_Inductor_node.y_min_data_Node_RE = Daten_Complex__min
        My_Inductor_node.y_max_data_Node_RE = Daten_Complex__max
        My_Inductor_node.y_min_data_Node_IM = Daten_Complex__min_IM
        My_Inductor_node.y_max_data_Node_IM = Daten_Complex__max_IM

        My_Inductor_node.SelectedImageIndex = 0
        My_Inductor_node.ImageIndex = 0

        ' A second node copies every value set on the main node, except ImageIndex, and is added
        ' as that node's child.
        Dim n_for_y As New My_Modelle_Node
        n_for_y.Text = My_Inductor_node.Text
        n_for_y.Name = My_Inductor_node.Name
        n_for_y.Tag = My_Inductor_node.Tag
        n_for_y.Modelle_Daten_Typ = My_Inductor_node.Modelle_Daten_Typ ' Model ist Leitung oder Induktor oder Netzwerk
        n_for_y.Modell_Kern_Radius_aussen = My_Inductor_node.Modell_Kern_Radius_aussen
        n_for_y.Modell_Kern_Radius_innen = My_Inductor_node.Modell_Kern_Radius_innen
        n_for_y.Modell_Kern_Laenge = My_Inductor_node.Modell_Kern_Laenge
        n_for_y.Modell_Kern_Wire_Anzahl = My_Inductor_node.Modell_Kern_Wire_Anzahl
        n_for_y.x_data_Node = My_Inductor_node.x_data_Node

        n_for_y.y_data_Node_RE = My_Inductor_node.y_data_Node_RE
        n_for_y.y_data_Node_IM = My_Inductor_node.y_data_Node_IM
        n_for_y.y_data_Node_MAG_Lin = My_Inductor_node.y_data_Node_MAG_Lin
        n_for_y.y_data_Node_MAG_LOG = My_Inductor_node.y_data_Node_MAG_LOG
        n_for_y.y_data_Node_Phase = My_Inductor_node.y_data_Node_Phase

        n_for_y.y_min_data_Node_RE = My_Inductor_node.y_min_data_Node_RE
        n_for_y.y_max_data_Node_RE = My_Inductor_node.y_max_data_Node_RE
        n_for_y.y_min_data_Node_IM = My_Inductor_node.y_min_data_Node_IM
        n_for_y.y_max_data_Node_IM = My_Inductor_node.y_max_data_Node_IM

        n_for_y.SelectedImageIndex = My_Inductor_node.SelectedImageIndex

        ' The main node is found again as the last child of Nodes(1). This relies on it still
        ' being the last child, as it was when it was added above.
        Dim virtual_index As Integer = TreeView_Modelle_parameter.Nodes(1).Nodes.Count - 1
        TreeView_Modelle_parameter.Nodes(1).Nodes(virtual_index).Nodes.Add(n_for_y)

        TreeView_Modelle_parameter.Nodes(1).Nodes(virtual_index).ExpandAll()


    End Sub


    Public Sub Inductor_zeige_Impedanz_von_Z1P_Daten_File(n_colect() As My_Modelle_Node, Optional nur_Mag As String = "")
        Dim virtual_index As Integer = 0
        For virtual_index = 0 To UBound(n_colect) - 1

        Next

    End Sub

End Class
