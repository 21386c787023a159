' S-Parameter Fenster (Container_S_Parameter): jede Prüfung beginnt hinter der Lizenzprüfung, erzeugt das Fenster
' wie Hauptfenster und ruft die Routinen des Fensters so auf, wie Menü, Maus und Dialoge es tun.
Public Class SParameterTests

    Public Sub New()
        Vorbereiten()
    End Sub

    Private Shared Ordner As String = Path.Combine(Path.GetTempPath(), "vel3_spar")

    Private Shared Function Fenster() As Container_S_Parameter
        Directory.CreateDirectory(Ordner)
        ' das Programm liest und schreibt seine ini Dateien im Ordner ini neben der exe
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "ini"))
        VEL3.My.MyProject.Forms.Container_S_Parameter = Nothing
        Dim c = VEL3.My.MyProject.Forms.Container_S_Parameter
        c.Show()
        Return c
    End Function

    ' eine Datei schreiben und wie "open sNp file" laden
    Private Shared Function Lade(c As Container_S_Parameter, name As String, inhalt As String) As My_S_Parameter_Node
        Dim p = Path.Combine(Ordner, name)
        File.WriteAllText(p, inhalt)
        Dim fehler As String = ""
        c.lese_sNp_file_neu(p, fehler)
        Assert.Equal("", fehler)
        Return c.TreeView_S_parameter.Nodes(c.TreeView_S_parameter.Nodes.Count - 1)
    End Function

    Private Shared Sub Ereignis(ctl As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ' Mausklick (mit Strg) auf einen Knoten des Baums
    Private Shared Sub Klick(c As Container_S_Parameter, n As TreeNode, Optional strg As Boolean = False)
        Ereignis(c.TreeView_S_parameter, "OnKeyDown", New KeyEventArgs(If(strg, Keys.ControlKey Or Keys.Control, Keys.None)))
        n.EnsureVisible()
        Ereignis(c.TreeView_S_parameter, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, n.Bounds.X + 3, n.Bounds.Y + 3, 0))
    End Sub

    ' beantwortet den nächsten modalen Dialog; der Timer läuft in dessen Nachrichtenschleife
    Private Shared Sub Antworte(aktion As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim oben As Form = Nothing
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then oben = f
                               Next
                               If oben Is Nothing Then Return
                               t.Stop()
                               aktion(oben)
                           End Sub
        t.Start()
    End Sub

    ' Text der offenen MessageBox lesen und sie schließen
    Private Shared Function Meldung(f As Form) As String
        f.Close()
        Return f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ' im offenen Datei-Dialog den Namen eingeben und bestätigen
    Private Shared Sub Datei(dlg As FileDialog, name As String)
        If TypeOf dlg Is SaveFileDialog Then File.Delete(name)
        Dim t = GetType(FileDialog)
        CType(t.GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Control).Text = name
        CType(t.GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button).PerformClick()
    End Sub

    ' Rechtsklick auf einen Knoten (markiert ihn und öffnet sein Kontextmenü)
    Private Shared Sub Rechts(c As Container_S_Parameter, n As TreeNode)
        n.EnsureVisible()
        Ereignis(c.TreeView_S_parameter, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, n.Bounds.X + 3, n.Bounds.Y + 3, 0))
    End Sub

    Private Shared Function Kind(root As TreeNode, text As String) As My_S_Parameter_Node
        For Each k As My_S_Parameter_Node In root.Nodes
            If k.Text = text Then Return k
        Next
        Throw New Exception("kein Knoten " & text)
    End Function

    <Fact>
    Public Sub Touchstone_laden_und_zeichnen()
        Dim c = Fenster()
        Dim z = Lade(c, "z1.z1p", "! 10 Ohm + 1 uH" & vbLf & "# MHz Z RI R 1" & vbLf & "1 10 6.283" & vbLf & "10 10 62.83" & vbLf)
        Assert.Equal("Z", z.Tag)
        Assert.Equal(1, z.Nodes.Count)
        Dim z11 = CType(z.Nodes(0), My_S_Parameter_Node)
        Assert.Equal(10.0, CDbl(z11.x_data_Node(1)))
        Assert.Equal(62.83, CDbl(z11.y_data_Node_IM(1)), 6)

        ' 2-Port DB: S11 S21 S12 S22 je Zeile
        Dim s = Lade(c, "a.s2p", "# GHz S DB R 50" & vbLf & "0.1 -20 0 -6 -90 -40 180 -10 45" & vbLf & "0.2 -20 0 -6 -90 -40 180 -10 45" & vbLf)
        Assert.Equal(4, s.Nodes.Count)
        Assert.Equal(100.0, CDbl(Kind(s, "S1,1").x_data_Node(0)))
        Assert.Equal(-6.0, CDbl(Kind(s, "S2,1").y_data_Node_MAG_LOG(0)))
        Assert.Equal(-40.0, CDbl(Kind(s, "S1,2").y_data_Node_MAG_LOG(0)))
        ' MA: 0.5 / 90° -> 0 + 0.5j
        Dim m = Lade(c, "b.s2p", "# MHz S MA R 50" & vbLf & "1 0.1 0 0.5 90 0.5 90 0.1 0" & vbLf)
        Assert.Equal(0.5, CDbl(Kind(m, "S2,1").y_data_Node_IM(0)), 6)
        Assert.Equal(0.0, CDbl(Kind(m, "S2,1").y_data_Node_RE(0)), 6)
        Assert.Equal(3, c.TreeView_S_parameter.Nodes.Count)
        ' Einheit klein geschrieben (Touchstone unterscheidet nicht): 500 khz = 0.5 MHz
        Dim kl = Lade(c, "klein.s1p", "# khz S RI R 50" & vbLf & "500 0.1 0" & vbLf)
        Assert.Equal(0.5, CDbl(Kind(kl, "S1,1").x_data_Node(0)), 9)
        kl.Remove()
        ' Z und Y mit exakt 0 (Z12 = Z21 = 0): Betrag auf -1e15 dB begrenzt, alle vier Kurven da
        For Each zy In {"Z", "Y"}
            Dim n = Lade(c, "null." & zy & "2p", "# MHz " & zy & " RI R 1" & vbLf & "1 10 2 0 0 0 0 20 3" & vbLf)
            Assert.Equal(4, n.Nodes.Count)
            Assert.Equal(-1.0E+15, CDbl(Kind(n, zy & "1,2").y_data_Node_MAG_LOG(0)))
        Next

        Klick(c, s)
        Assert.True(Kind(s, "S2,2").BackColor = Color.FromArgb(51, 153, 255))
    End Sub

    Private Shared Function Wert(x As Double) As String
        Return x.ToString("R", Globalization.CultureInfo.InvariantCulture)
    End Function

    ' 1-Port S (RI) einer Impedanz z bei 10 MHz
    Private Shared Function S1p(z As Numerics.Complex) As String
        Dim s = (z - 50) / (z + 50)
        Return "# MHz S RI R 50" & vbLf & "10 " & Wert(s.Real) & " " & Wert(s.Imaginary) & vbLf
    End Function

    Private Shared Function Letzter(c As Container_S_Parameter) As TreeNode
        Return c.TreeView_S_parameter.Nodes(c.TreeView_S_parameter.Nodes.Count - 1)
    End Function

    <Fact>
    Public Sub S_nach_Z_Y_und_zurueck()
        Dim c = Fenster()
        ' S11=0.2 S21=0.5 S12=0.1 S22=0.3; von Hand: Z = 50 (I-S)^-1 (I+S), Y = (1/50)(I+S)^-1 (I-S)
        Dim s = Lade(c, "t.s2p", "# MHz S RI R 50" & vbLf & "1 0.2 0 0.5 0 0.1 0 0.3 0" & vbLf)
        Klick(c, s)
        c.Berechne_Z_ParameterToolStripMenuItem.PerformClick()
        Dim z = Letzter(c)
        Assert.Equal("Z", z.Tag)
        Assert.Equal(50 / 0.51 * 0.89, CDbl(Kind(z, "Z1,1").y_data_Node_RE(0)), 3)
        Assert.Equal(50 / 0.51 * 0.2, CDbl(Kind(z, "Z1,2").y_data_Node_RE(0)), 3)
        Assert.Equal(50 / 0.51 * 1.0, CDbl(Kind(z, "Z2,1").y_data_Node_RE(0)), 3)
        Assert.Equal(50 / 0.51 * 1.09, CDbl(Kind(z, "Z2,2").y_data_Node_RE(0)), 3)
        Klick(c, s)
        c.Berechne_Y_ParameterToolStripMenuItem.PerformClick()
        Dim y = Letzter(c)
        Assert.Equal(1.09 / 75.5, CDbl(Kind(y, "Y1,1").y_data_Node_RE(0)), 5)
        Assert.Equal(-0.2 / 75.5, CDbl(Kind(y, "Y1,2").y_data_Node_RE(0)), 5)
        Assert.Equal(-1.0 / 75.5, CDbl(Kind(y, "Y2,1").y_data_Node_RE(0)), 5)
        ' Z -> S und Y -> S geben die Ausgangsdaten zurück
        For Each zy In {z, y}
            Klick(c, zy)
            c.Berechne_S_ParameterToolStripMenuItem.PerformClick()
            Dim s2 = Letzter(c)
            Assert.Equal("S", s2.Tag)
            Assert.Equal(0.1, CDbl(Kind(s2, "S1,2").y_data_Node_RE(0)), 4)
            Assert.Equal(0.5, CDbl(Kind(s2, "S2,1").y_data_Node_RE(0)), 4)
            Assert.Equal(0.3, CDbl(Kind(s2, "S2,2").y_data_Node_RE(0)), 4)
        Next
    End Sub

    ' Umrechnung mit exakt 0 im Ergebnis: getrennte Tore (Z12 = Z21 = 0) und Z = Z0 (S = 0)
    <Fact>
    Public Sub Umrechnung_mit_Nullwerten()
        Dim c = Fenster()
        ' S11 = 0.2, S22 = 0.3, S21 = S12 = 0: Z11 = 50*1.2/0.8, Z22 = 50*1.3/0.7, Y22 = 0.7/(50*1.3)
        Dim s = Lade(c, "getrennt.s2p", "# MHz S RI R 50" & vbLf & "1 0.2 0 0 0 0 0 0.3 0" & vbLf & "2 0.2 0 0 0 0 0 0.3 0" & vbLf)
        Klick(c, s)
        c.Berechne_Z_ParameterToolStripMenuItem.PerformClick()
        Dim z = Letzter(c)
        Klick(c, s)
        c.Berechne_Y_ParameterToolStripMenuItem.PerformClick()
        Dim y = Letzter(c)
        For i = 0 To 1
            Assert.Equal(75.0, CDbl(Kind(z, "Z1,1").y_data_Node_RE(i)), 3)
            Assert.Equal(50 * 1.3 / 0.7, CDbl(Kind(z, "Z2,2").y_data_Node_RE(i)), 3)
            Assert.Equal(0.0, CDbl(Kind(z, "Z2,1").y_data_Node_RE(i)), 6)
            Assert.Equal(0.7 / 65, CDbl(Kind(y, "Y2,2").y_data_Node_RE(i)), 6)
        Next
        ' 1-Port Z: 10 Ohm, dann 50 Ohm (angepasst, S = 0)
        Dim z1 = Lade(c, "last.z1p", "# MHz Z RI R 1" & vbLf & "1 10 0" & vbLf & "2 50 0" & vbLf)
        Klick(c, z1)
        c.Berechne_S_ParameterToolStripMenuItem.PerformClick()
        Dim s11 = Kind(Letzter(c), "S1,1")
        Assert.Equal(-40 / 60, CDbl(s11.y_data_Node_RE(0)), 5)
        Assert.Equal(0.0, CDbl(s11.y_data_Node_RE(1)), 6)
        Assert.True(CDbl(s11.y_data_Node_MAG_LOG(1)) < -300)
    End Sub

    ' Marker (Doppelklick im Diagramm) links der ersten Frequenz der Kurve
    <Fact>
    Public Sub Marker_links_der_ersten_Frequenz()
        Dim c = Fenster()
        Dim s = Lade(c, "marker.s1p", "# MHz S RI R 50" & vbLf & "2 0.1 0" & vbLf & "50 0.5 0" & vbLf)
        Klick(c, s)
        c.TextBox_Frequenz_Min_S_Parameter.Text = "1"
        c.TextBox_Frequenz_Max_S_Parameter.Text = "100"
        c.alle_zeichnen_S_Parameter_Daten(c.PictureBox_Mag_S_Parameter, False)
        c.marker_ToolStripMenuItem.PerformClick()
        ' ganz links im Zeichenbereich: etwa 1 MHz, vor dem ersten Punkt (2 MHz)
        Ereignis(c.PictureBox_Mag_S_Parameter, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, Zeichenbereich_offset_links + 1, 100, 0))
        Assert.True(c.PictureBox_S_Parameter_Marker.Visible)
    End Sub

    ' R/L und R/C: Spalte 0 (MAG_LOG) = R, Spalte 1 (Phase) = L bzw. C
    <Fact>
    Public Sub R_L_und_R_C_aus_Z_und_Y()
        Dim c = Fenster()
        Dim w = 2 * Math.PI * 10000000.0
        Dim zl As New Numerics.Complex(10, w * 0.000001)          ' 10 Ohm + 1 uH
        Dim zc As New Numerics.Complex(10, -1 / (w * 0.000000001)) ' 10 Ohm + 1 nF
        Dim l = Lade(c, "l.s1p", S1p(zl))
        Dim k = Lade(c, "k.s1p", S1p(zc))
        Dim Pruefe = Sub(root As TreeNode, menu As ToolStripMenuItem, r As Double, x As Double)
                         Klick(c, root)
                         menu.PerformClick()
                         Dim n = CType(Letzter(c).Nodes(0), My_S_Parameter_Node)
                         Assert.Equal(r, CDbl(n.y_data_Node_MAG_LOG(0)), 2)
                         Assert.Equal(1.0, CDbl(n.y_data_Node_Phase(0)) / x, 3)
                     End Sub
        ' Reihenschaltung aus Z, Parallelschaltung aus Y (Rp = |Z|^2/R, Lp = |Z|^2/(w X), Cp = -X/(w |Z|^2))
        Pruefe(l, c.FromZParameterToolStripMenuItem, 10, 0.000001)
        Pruefe(l, c.FromYParameterToolStripMenuItem, zl.Magnitude ^ 2 / 10, zl.Magnitude ^ 2 / (w * zl.Imaginary))
        Pruefe(k, c.FromZParameterToolStripMenuItem1, 10, 0.000000001)
        Pruefe(k, c.FromYParameterToolStripMenuItem1, zc.Magnitude ^ 2 / 10, -zc.Imaginary / (w * zc.Magnitude ^ 2))
        ' erster Punkt bei 0 MHz, x-Achse linear (S = ±0.5j, Z = 30 ± 40j): die Umrechnung läuft weiter, bei 10 MHz R = 30 bzw. Rp = 2500/30
        c.RadioButton_X_Achse_Lin_S_Parameter.Checked = True
        Dim l0 = Lade(c, "l0.s1p", "# MHz S RI R 50" & vbLf & "0 0 0.5" & vbLf & "10 0 0.5" & vbLf)
        Dim k0 = Lade(c, "k0.s1p", "# MHz S RI R 50" & vbLf & "0 0 -0.5" & vbLf & "10 0 -0.5" & vbLf)
        For Each f In {Tuple.Create(l0, c.FromZParameterToolStripMenuItem, 30.0), Tuple.Create(l0, c.FromYParameterToolStripMenuItem, 2500 / 30),
                       Tuple.Create(k0, c.FromZParameterToolStripMenuItem1, 30.0), Tuple.Create(k0, c.FromYParameterToolStripMenuItem1, 2500 / 30)}
            Klick(c, f.Item1)
            f.Item2.PerformClick()
            Assert.Equal(f.Item3, CDbl(CType(Letzter(c).Nodes(0), My_S_Parameter_Node).y_data_Node_MAG_LOG(1)), 2)
        Next
    End Sub

    <Fact>
    Public Sub Shunt_2_Port_in_1_Port()
        Dim c = Fenster()
        ' Z parallel zur Leitung: S11 = S22 = -50/(2Z+50), S21 = S12 = 2Z/(2Z+50); Ergebnis ist S11 des 1-Port Z
        Dim z As New Numerics.Complex(10, 62.83)
        Dim s11 = -50 / (2 * z + 50), s21 = 2 * z / (2 * z + 50)
        Dim a = " " & Wert(s11.Real) & " " & Wert(s11.Imaginary), b = " " & Wert(s21.Real) & " " & Wert(s21.Imaginary)
        Dim s = Lade(c, "shunt.s2p", "# MHz S RI R 50" & vbLf & "10" & a & b & b & a & vbLf)
        Lade(c, "anderer.s2p", "# MHz S RI R 50" & vbLf & "10 0.1 0 0.9 0 0.9 0 0.1 0" & vbLf)
        ' über das Kontextmenü des angeklickten Datensatzes, nicht des letzten
        Rechts(c, s)
        c.Berechne_2_Port_Shunt_in_1_Port_ToolStripMenuItem.PerformClick()
        Dim r = Letzter(c)
        Assert.Equal("S1P_shunt_from_shunt", r.Text)
        Dim erwartet = (z - 50) / (z + 50)
        Assert.Equal(erwartet.Real, CDbl(Kind(r, "S1,1").y_data_Node_RE(0)), 4)
        Assert.Equal(erwartet.Imaginary, CDbl(Kind(r, "S1,1").y_data_Node_IM(0)), 4)
    End Sub

    <Fact>
    Public Sub Mathe_mit_zwei_Datensaetzen()
        Dim c = Fenster()
        ' A = [[1, 2j], [3, 4]], B = [[5, 6], [7j, 8]] (2-Port: Z11 Z21 Z12 Z22)
        Dim a = Lade(c, "a.z2p", "# MHz Z RI R 1" & vbLf & "1 1 0 3 0 0 2 4 0" & vbLf)
        Dim b = Lade(c, "b.z2p", "# MHz Z RI R 1" & vbLf & "1 5 0 0 7 6 0 8 0" & vbLf)
        ' nur ein Datensatz gewählt: Hinweis, nichts wird berechnet
        Klick(c, a)
        Dim text As String = Nothing
        Antworte(Sub(f) text = Meldung(f))
        c.ToolStripMenuItem_Math.PerformClick()
        Assert.Equal("please, select 2 data !", text)
        Assert.Equal(2, c.TreeView_S_parameter.Nodes.Count)

        For Each op In {"A-B", "A*B", "A*B.inverse"}
            Klick(c, a)
            Klick(c, b, True)
            Antworte(Sub(f)
                         Dim m = CType(f, S_Z_Y_Data_Mathe)
                         m.ComboBox1.SelectedItem = op
                         m.calculate_Button.PerformClick()
                     End Sub)
            c.ToolStripMenuItem_Math.PerformClick()
        Next
        Assert.Equal("Z", c.TreeView_S_parameter.Nodes(2).Tag)
        ' Z1,2 von A-B = -6+2j, von A·B = 6+16j, von A·B^-1 = (-6+10j)/(40-42j); Z2,1 von A·B = 15+28j
        Dim Z12 = Function(i As Integer) New Numerics.Complex(CDbl(Kind(c.TreeView_S_parameter.Nodes(i), "Z1,2").y_data_Node_RE(0)), CDbl(Kind(c.TreeView_S_parameter.Nodes(i), "Z1,2").y_data_Node_IM(0)))
        Dim erwartet = {New Numerics.Complex(-6, 2), New Numerics.Complex(6, 16), New Numerics.Complex(-6, 10) / New Numerics.Complex(40, -42)}
        For i = 0 To 2
            Assert.Equal(0.0, (Z12(i + 2) - erwartet(i)).Magnitude, 4)
        Next
        Assert.Equal(28.0, CDbl(Kind(c.TreeView_S_parameter.Nodes(3), "Z2,1").y_data_Node_IM(0)), 3)
        ' A-B mit A = B am ersten Punkt (Betrag 0): die Rechnung läuft weiter, bei 2 MHz 5+1j
        Dim a1 = Lade(c, "a1.z1p", "# MHz Z RI R 1" & vbLf & "1 10 2" & vbLf & "2 10 2" & vbLf)
        Dim b1 = Lade(c, "b1.z1p", "# MHz Z RI R 1" & vbLf & "1 10 2" & vbLf & "2 5 1" & vbLf)
        Klick(c, a1)
        Klick(c, b1, True)
        VEL3.My.MyProject.Forms.S_Z_Y_Data_Mathe.ComboBox1.SelectedItem = "A-B"
        c.Data_Mathe()
        Assert.Equal(5.0, CDbl(Kind(Letzter(c), "Z1,1").y_data_Node_RE(1)), 4)
    End Sub

    <Fact>
    Public Sub Touchstone_speichern_laden_und_loeschen()
        Dim c = Fenster()
        Dim s = Lade(c, "orig.s2p", "# MHz S DB R 50" & vbLf & "1 -20 30 -6 -90 -40 180 -10 45" & vbLf & "2 -21 31 -7 -91 -41 170 -11 46" & vbLf)
        Klick(c, s)
        Dim p = Path.Combine(Ordner, "kopie.s2p")
        c.Speicher_in_Touchstone(p)
        Dim fehler As String = ""
        c.lese_sNp_file_neu(p, fehler)
        Dim k = Letzter(c)
        For Each n As My_S_Parameter_Node In s.Nodes
            Assert.Equal(CDbl(n.x_data_Node(1)), CDbl(Kind(k, n.Text).x_data_Node(1)), 6)
            Assert.Equal(CDbl(n.y_data_Node_RE(1)), CDbl(Kind(k, n.Text).y_data_Node_RE(1)), 6)
            Assert.Equal(CDbl(n.y_data_Node_IM(1)), CDbl(Kind(k, n.Text).y_data_Node_IM(1)), 6)
        Next

        ' löschen: beide markierte Datensätze gehen, dann bleibt "no data"
        Klick(c, s)
        Klick(c, k, True)
        c.DeleteSParameterToolStripMenuItem.PerformClick()
        Assert.Equal(1, c.TreeView_S_parameter.Nodes.Count)
        Assert.Equal("no data", c.TreeView_S_parameter.Nodes(0).Text)
    End Sub

    ' LTspice "Export data as text" (.net S-Parameter), Gradzeichen als ANSI Byte 0xB0, Frequenz in Hz
    <Fact>
    Public Sub LTspice_AC_Export_laden()
        Dim c = Fenster()
        Dim ansi = Text.Encoding.GetEncoding(28591)
        Dim p = Path.Combine(Ordner, "lt2.txt")
        File.WriteAllText(p, "Freq." & vbTab & "S11(v1)" & vbTab & "S12(v1)" & vbTab & "S21(v1)" & vbTab & "S22(v1)" & vbCrLf &
                          "1.0e+006" & vbTab & "(-20dB,10°)" & vbTab & "(-40dB,20°)" & vbTab & "(-6dB,30°)" & vbTab & "(-10dB,40°)" & vbCrLf, ansi)
        Dim fehler As String = ""
        c.lese_sNp_file_neu(p, fehler)
        Dim s = Letzter(c)
        Assert.Equal("S", s.Tag)
        Assert.Equal(1.0, CDbl(Kind(s, "S1,1").x_data_Node(0)), 6)
        Assert.Equal(-40.0, CDbl(Kind(s, "S1,2").y_data_Node_MAG_LOG(0)), 6)
        Assert.Equal(30.0, CDbl(Kind(s, "S2,1").y_data_Node_Phase(0)), 6)
        ' kartesisch, 1-Port
        p = Path.Combine(Ordner, "lt1.txt")
        File.WriteAllText(p, "Freq." & vbTab & "V(n001)" & vbCrLf & "1.0e+006" & vbTab & "0.5,-0.25" & vbCrLf, ansi)
        c.lese_sNp_file_neu(p, fehler)
        Assert.Equal(-0.25, CDbl(Kind(Letzter(c), "S1,1").y_data_Node_IM(0)), 6)
    End Sub

    ' CST ASCII Export (Blöcke aus Kopf, Trennlinie, f mag phase) "just for view", dann als CSV
    <Fact>
    Public Sub CST_Import_und_CSV_Export()
        Dim c = Fenster()
        Dim p = Path.Combine(Ordner, "cst.txt")
        Dim t = ""
        For Each kurve In {"S1,1", "S2,1"}
            t &= "#Parameters = {a=1}" & vbLf & "#""Frequency / MHz""" & vbTab & """" & kurve & """" & vbLf & "#" & New String("-"c, 40) & vbLf
            t &= "1" & vbTab & "0.5" & vbTab & "10" & vbLf & "2" & vbTab & If(kurve = "S1,1", "0.6", "0.8") & vbTab & "20" & vbLf
        Next
        File.WriteAllText(p, t)
        Antworte(Sub(f) Datei(c.OpenFileDialog1, p))
        c.Import_CST_Spezial_DalvoTra_just_for_view()
        Dim v = Letzter(c)
        Assert.Equal("just for view", v.Tag)
        Assert.Equal(2, v.Nodes.Count)
        Assert.Equal(0.8, CDbl(CType(v.Nodes(1), My_S_Parameter_Node).y_data_Node_MAG_LOG(1)), 6)

        Klick(c, v)
        Dim csv = Path.Combine(Ordner, "cst.csv")
        Antworte(Sub(f) Datei(c.SaveFileDialog1, csv))
        c.ToCSVDataFreqMAGPhaseToolStripMenuItem.PerformClick()
        Dim zeilen = File.ReadAllLines(csv)
        Assert.StartsWith("Frequency[Hz];Mag:", zeilen(0))
        Assert.Equal("2000000;0.6;20;2000000;0.8;20", zeilen(2))

        ' eine Datei mit nur einem Block (eine Kurve)
        File.WriteAllText(p, t.Substring(0, t.IndexOf("#Parameters", 1)))
        Antworte(Sub(f) Datei(c.OpenFileDialog1, p))
        c.Import_CST_Spezial_DalvoTra_just_for_view()
        Dim eins = CType(Letzter(c).Nodes.Cast(Of TreeNode).Single(), My_S_Parameter_Node)
        Assert.Equal(2, eins.x_data_Node.Length)
        Assert.Equal(0.6, CDbl(eins.y_data_Node_MAG_LOG(1)), 6)
    End Sub

    ' Quellenmodell: LTspice .lib (E-Quelle mit FREQ Tabelle) und .asy Symbol
    <Fact>
    Public Sub Quellenmodell_lib_und_asy()
        Dim c = Fenster()
        Dim s = Lade(c, "quelle.s2p", "# MHz S DB R 50" & vbLf & "1 -20 30 -6 -90 -40 180 -10 45" & vbLf & "2 -21 31 -7 -91 -41 170 -11 46" & vbLf)
        Klick(c, s)
        c.EQuelleToolStripMenuItem.PerformClick()
        Assert.Equal("1", c.AC_fStart_TextBox.Text)
        Dim p = Path.Combine(Ordner, "AC_quelle.lib")
        Antworte(Sub(f) Datei(c.SaveFileDialog1, p))
        c.Speicher_AC_Model_E_Quellen.PerformClick()
        Dim bib = File.ReadAllText(p)
        Dim asy = File.ReadAllLines(Path.ChangeExtension(p, ".asy"))
        Assert.StartsWith(".SUBCKT AC_quelle Port_1_p Port_1_m Port_2_p Port_2_m", bib)
        Assert.Contains("( 2000000 , -7 , -91)", bib)
        Assert.Contains("SYMATTR ModelFile AC_quelle.lib", asy)
        Assert.Contains("PIN -160 80 LEFT 8", asy)
        Assert.Contains("PIN 160 80 RIGHT 8", asy)
        ' beide Frequenzen über den Daten (1..2 MHz): Hinweis, keine Datei
        c.EQuelleToolStripMenuItem.PerformClick()
        c.AC_fStart_TextBox.Text = "5"
        c.AC_fStop_TextBox.Text = "10"
        p = Path.Combine(Ordner, "AC_ueber.lib")
        Antworte(Sub(f) Datei(c.SaveFileDialog1, p))
        Assert.Equal({"fstart >= fstop"}, Angezeigte_Meldungen(Sub() c.Speicher_AC_Model_E_Quellen.PerformClick()))
        Assert.False(File.Exists(p))

        ' Stromquellenmodell aus Y-Daten: im Kontextmenü der Y-Daten, G-Quellen
        Klick(c, s)
        c.Berechne_Y_ParameterToolStripMenuItem.PerformClick()
        ' kein Datensatz markiert (nur eine Kurve angeklickt): Hinweis statt des letzten Datensatzes
        Klick(c, Letzter(c).Nodes(0))
        c.HQuelleToolStripMenuItem.PerformClick()
        Assert.Contains("no data selected !", c.Nachrichten_ListView_S_Par.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text))
        Klick(c, Letzter(c))
        Rechts(c, Letzter(c))
        Assert.True(c.QuellenModelFürSpiceToolStripMenuItem.Visible)
        c.HQuelleToolStripMenuItem.PerformClick()
        p = Path.Combine(Ordner, "G_quelle.lib")
        Antworte(Sub(f) Datei(c.SaveFileDialog1, p))
        c.Speicher_AC_Model_E_Quellen.PerformClick()
        Assert.Contains("G12 Port_1_p Port_1_m FREQ {V(Port_2_p,Port_2_m)}=", File.ReadAllText(p))
    End Sub

    ' sNp aus 2-Port Messungen je Pin-Paar (Container_S_Parameter_Eingaben): 3 Pins aus 1-2, 2-3, 1-3
    <Fact>
    Public Sub N_Port_aus_2_Port_Dateien()
        Dim c = Fenster()
        Dim paare As New Dictionary(Of String, String)
        For Each pp In {"12", "23", "13"}
            ' S11 S21 S12 S22 = 0.<paar>1 .. 0.<paar>4 (reell)
            Dim p = Path.Combine(Ordner, "p" & pp & ".s2p")
            File.WriteAllText(p, "! Paar " & pp & vbLf & "# MHz S RI R 50" & vbLf & "1 0." & pp & "1 0 0." & pp & "2 0 0." & pp & "3 0 0." & pp & "4 0" & vbLf)
            paare("Pin " & pp(0) & "  nach  Pin " & pp(1)) = p
        Next
        Dim ziel = Path.Combine(Ordner, "drei.s3p")
        Antworte(Sub(f)
                     Dim e = CType(f, Container_S_Parameter_Eingaben)
                     e.TextBox_Anzahl_Pins.Text = "3"
                     e.Button1.PerformClick()
                     For Each b In e.Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.OfType(Of Button)().ToList()
                         Dim datei = paare(b.Text.Replace("open file ", ""))
                         Antworte(Sub(d) SParameterTests.Datei(e.OpenFileDialog1, datei))
                         b.PerformClick()
                     Next
                     Antworte(Sub(d) SParameterTests.Datei(e.SaveFileDialog1, ziel))
                     e.Button2.PerformClick()
                 End Sub)
        c.erzeuge_sNp_daten_aus_s2p_daten_ToolStripMenuItem1.PerformClick()
        ' nach dem modalen Dialog nimmt das Fenster wieder Eingaben an
        Dim x11 = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
        Assert.True(x11.GetMethod("IsEnabled", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {c.Handle}))
        Dim n = Letzter(c)
        Assert.Equal("drei", n.Text)
        Assert.Equal(9, n.Nodes.Count)
        ' Diagonalblöcke aus 1-2 und 2-3, S13/S31 aus 1-3
        For Each erwartet In {"S1,1=0.121", "S2,1=0.122", "S1,2=0.123", "S2,2=0.231", "S3,2=0.232", "S2,3=0.233", "S3,3=0.234", "S3,1=0.132", "S1,3=0.133"}
            Dim t = erwartet.Split("="c)
            Assert.Equal(CDbl(t(1)), CDbl(Kind(n, t(0)).y_data_Node_RE(0)), 6)
        Next
    End Sub

    ' Ringkernsuche: Dateien mit "#" Kopf (DA DI H) suchen, nach H filtern, gewählte Zeile geht an Container_Modelle
    <Fact>
    Public Sub Kernsuche_uebergibt_Auswahl_an_Modelle()
        Dim ordner_kern = Path.Combine(Ordner, "kern")
        Directory.CreateDirectory(ordner_kern)
        File.WriteAllText(Path.Combine(ordner_kern, "ring_a.dat"), "# DA=10 DI=5 H=3 MHz" & vbLf & "1 1000 10" & vbLf & "10 900 300" & vbLf)
        File.WriteAllText(Path.Combine(ordner_kern, "ring_b.dat"), "# DA=20 DI=10 H=6 MHz" & vbLf & "1 2000 10" & vbLf & "10 1800 600" & vbLf)
        File.WriteAllText(Path.Combine(ordner_kern, "liesmich.txt"), "kein Kern" & vbLf)
        ' ohne Maße nach einem passenden Kern; Frequenzen in kHz
        File.WriteAllText(Path.Combine(ordner_kern, "ring_a2.dat"), "# Kern MHz" & vbLf & "1 1000 10" & vbLf)
        File.WriteAllText(Path.Combine(ordner_kern, "ring_k.dat"), "# DA=12 DI=6 H=3 kHz" & vbLf & "1000 1000 10" & vbLf)
        Fenster()   ' wie beim Programmstart: das S-Parameter Fenster lädt die Linientabellen, die Container_Modelle mitbenutzt
        Dim m = VEL3.My.MyProject.Forms.Container_Modelle
        If Not m.Visible Then m.Show()
        Dim k = VEL3.My.MyProject.Forms.Suche_Induktor_Kern
        k.Show()
        Dim pfade() As String = Nothing, namen() As String = Nothing, fehler As String = ""
        k.Induktor_Suche_alle_Dateien_im_Folder_DATA(ordner_kern, pfade, namen)
        k.Induktor_Filter_gueltigen_Daten(pfade, namen, fehler)
        Assert.Equal(4, pfade.Length)
        Array.Sort(namen, pfade, StringComparer.Ordinal)   ' in Namensfolge, wie Windows die Dateien liefert
        k.H_TextBox.Text = "3"
        k.Suche_Kern_mit_Dimension("H", "3", "10", pfade, namen)
        Assert.Equal({"ring_a", "ring_k"}, k.Ring_Kerne_Results.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        k.Ring_Kerne_Results.ClearSelection()
        k.Ring_Kerne_Results(8, 0).Selected = True
        k.Button2.PerformClick()
        Assert.Contains(m.TreeView_Modelle_parameter.Nodes(1).Nodes.Cast(Of TreeNode)(), Function(n) n.Text.Contains("ring_a"))
    End Sub

    ' Filteranzeige (x,y = Nebendiagonale) und Autoscale der Achsen, Anzeige RE/IM
    <Fact>
    Public Sub Filter_und_Autoscale()
        Dim c = Fenster()
        ' "open sNp file" über den Dialog; danach steht das Filterfeld offen
        Dim p = Path.Combine(Ordner, "f.s2p")
        File.WriteAllText(p, "# MHz S DB R 50" & vbLf & "2 -20 0 -6 -90 -40 180 -10 45" & vbLf & "50 -22 0 -7 -90 -41 170 -12 45" & vbLf)
        Antworte(Sub(f) Datei(c.OpenFileDialog1, p))
        c.open_file_ToolStripMenuItem1.PerformClick()
        Dim s = Letzter(c)
        Assert.Equal("f", s.Text)
        c.X_filter_S_Parameter_TextBox.Text = "x"
        c.Y_filter_S_Parameter_TextBox.Text = "y"
        c.S_Parameter_Show_Filter_Parameter_Button.PerformClick()
        Dim blau = Color.FromArgb(51, 153, 255)
        Assert.True(Kind(s, "S1,2").BackColor = blau AndAlso Kind(s, "S2,1").BackColor = blau)
        Assert.False(Kind(s, "S1,1").BackColor = blau)

        Klick(c, s)
        c.autoscale_x_y_ToolStripMenuItem.PerformClick()
        Assert.Equal({"2", "50", "-50", "-6"}, {c.TextBox_Frequenz_Min_S_Parameter.Text, c.TextBox_Frequenz_Max_S_Parameter.Text, c.TextBox_Mag_Min_S_Parameter.Text, c.TextBox_Mag_Max_S_Parameter.Text})
        c.Anzeige_RE_IM_ToolStripButton.PerformClick()
        c.autoscale_x_y_ToolStripMenuItem.PerformClick()
        ' RE/IM: oben Realteil (S12 = -0.01 ... S22 = 0.22), unten Imaginärteil
        Assert.Equal({"-0.01", "0.3"}, {c.TextBox_Mag_Min_S_Parameter.Text, c.TextBox_Mag_Max_S_Parameter.Text})
        ' Min-Feld leer, dann Betrag log: das Feld bleibt wie getippt
        c.TextBox_Mag_Min_S_Parameter.Text = ""
        c.RadioButton_log_Mag_S_Parameter.Checked = True
        Assert.Equal("", c.TextBox_Mag_Min_S_Parameter.Text)
    End Sub

    ' mehr Kurven im Baum als Linienstile: die Umrechnung beginnt wieder beim ersten Stil
    <Fact>
    Public Sub Umrechnung_bei_mehr_Kurven_als_Linienstilen()
        Dim c = Fenster()
        Dim n = CInt(Math.Ceiling(Math.Sqrt(UBound(Linien_Farben_S_Parameter) + 1)))
        Dim zeile = "1"
        For i = 0 To n * n - 1
            zeile &= If(i Mod (n + 1) = 0, " 0.1 0", " 0 0")
        Next
        Dim s = Lade(c, "viele.s" & n & "p", "# MHz S RI R 50" & vbLf & zeile & vbLf)
        Klick(c, s)
        c.Berechne_Z_ParameterToolStripMenuItem.PerformClick()
        Assert.Equal(n * n, Letzter(c).Nodes.Count)
        Assert.Equal(50 * 1.1 / 0.9, CDbl(Kind(Letzter(c), "Z1,1").y_data_Node_RE(0)), 3)
    End Sub

    ' Vektor-Fit mit leerem Feld für Pole bzw. Iterationen: wie 0 auf 1 gesetzt, mit Hinweis, der Fit läuft
    <Fact>
    Public Sub RLC_Fit_mit_leerem_Feld()
        Dim c = Fenster()
        Dim t = "# MHz S RI R 50" & vbLf
        For Each f In {1.0, 3.0, 10.0, 30.0, 100.0}
            Dim z As New Numerics.Complex(2, 2 * Math.PI * f * 0.1)       ' 2 Ohm + 100 nH
            t &= Wert(f) & " " & Wert(((z - 50) / (z + 50)).Real) & " " & Wert(((z - 50) / (z + 50)).Imaginary) & vbLf
        Next
        Dim s = Lade(c, "rl.s1p", t)
        Rechts(c, s)
        c.RLCModelToolStripMenuItem.PerformClick()
        c.TextBox_F_Start.Text = "1"
        c.TextBox_F_Ende.Text = "100"
        c.Anzahl_der_Pole_TextBox.Text = ""
        c.RLC_VektorFit_Max_Iteration_TextBox.Text = "2"
        Assert.Equal({"min pole = 1 !, start with 1"}, Angezeigte_Meldungen(Sub() c.Start_RLC_VektorFit_max_pole_berechnen()))
        Rechts(c, s)
        c.RLC_VektorFit_Max_Iteration_TextBox.Text = "x"
        c.TextBox_F_Start.Text = ""     ' ab der ersten Frequenz der Daten, wie im Modus mit Polzahl
        Dim p = Path.Combine(Ordner, "rl_auto.lib")
        File.Delete(p)
        ModelleTests.Antworte(c.SaveFileDialog1, p)
        Assert.Equal({"min iteration = 1 !, start with 1"}, Angezeigte_Meldungen(Sub() c.Start_RLC_VektorFit_Automatisch()))
        Assert.Equal({"1", "1"}, {c.Anzahl_der_Pole_TextBox.Text, c.RLC_VektorFit_Max_Iteration_TextBox.Text})
        Assert.True(File.Exists(p))
    End Sub

    ' Plot in die Zwischenablage, in der Größe aus den Einstellungen (S_parameter_Melde_Fenster, ini\S_Parameter_all.ini)
    <Fact>
    Public Sub Kopie_in_die_Zwischenablage()
        Dim c = Fenster()
        Klick(c, Lade(c, "clip.s2p", "# MHz S DB R 50" & vbLf & "1 -20 30 -6 -90 -40 180 -10 45" & vbLf & "2 -21 31 -7 -91 -41 170 -11 46" & vbLf))
        c.ToolStripButton4.PerformClick()
        Dim m = VEL3.My.MyProject.Forms.S_parameter_Melde_Fenster
        m.S_Parameter_clipboard_size_x_TextBox.Text = "400"
        m.S_Parameter_clipboard_size_y_TextBox.Text = "300"
        m.Button3.PerformClick()    ' schließen speichert die Einstellungen
        Clipboard.SetText("leer")
        c.CopyToClipboardToolStripMenuItem.PerformClick()
        Assert.True(Clipboard.ContainsImage())
        Assert.Equal(New Size(400, 300), c.PictureBox_S_Parameter_clipboard.Image.Size)
    End Sub

    ' das Einstellungsfenster bleibt offen, der Benutzer klickt in ein anderes Fenster: die eingetippte Größe bleibt
    <Fact>
    Public Sub Einstellungen_bleiben_beim_Wechsel_in_ein_anderes_Fenster()
        Dim c = Fenster()
        Dim m = VEL3.My.MyProject.Forms.S_parameter_Melde_Fenster
        c.ToolStripButton4.PerformClick()
        m.Button3.PerformClick()    ' schließen schreibt ini\S_Parameter_all.ini
        c.ToolStripButton4.PerformClick()
        m.S_Parameter_clipboard_size_x_TextBox.Text = "420"
        GetType(Form).GetMethod("OnDeactivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {EventArgs.Empty})
        Assert.Equal("420", m.S_Parameter_clipboard_size_x_TextBox.Text)
        m.Button3.PerformClick()
    End Sub

    ' Hilfsroutinen in Modul_S_parameter: Tab und Leerzeichen zu je einem Leerzeichen; Phasensuche mit 6 Punkten
    <Fact>
    Public Sub Modul_Text_und_Phasensuche()
        Assert.Equal("a b c", Modul_S_parameter.String_Space_TAB_nur_Einmal("a" & vbTab & "b  c"))
        Dim d(1, 5) As String
        For i = 0 To 5
            d(0, i) = (i + 1).ToString
            d(1, i) = "-20i0"
        Next
        Assert.Empty(Modul_S_parameter.Suche_Frequenzpunkte_wo_Phase_keine_Steigung_hat(d))
    End Sub

End Class
